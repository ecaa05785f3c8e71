! Guidance controller configuration
! System software: Guidance Configuration Utility.  Version 1.0
! File creation date: 12/15/2026 09:00:00
109 string single "Controller name" = "Lab Controller"
116 int robot "Robot kinematic module" = 1,0
151 string node "Node serial number" = "G3400-0001"
152 string node "Node IP address" = "127.0.0.1"
