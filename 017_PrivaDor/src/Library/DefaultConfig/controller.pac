! Guidance controller configuration
109 string single "Controller name" = "Controller"
116 int robot "Robot kinematic module" = 1
151 string node "Node serial number" = ""
152 string node "Node IP address" = ""
