CAN Update menu
1. Firmware: servo application 11.05.2
2. Parameters: defaults
