! Digital I/O and motion configuration
