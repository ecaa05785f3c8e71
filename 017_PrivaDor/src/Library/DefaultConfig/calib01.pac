! Robot calibration
16075 float motor "Soft limit positive" = 0,0
16076 float motor "Soft limit negative" = 0,0
