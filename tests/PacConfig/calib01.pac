! Robot calibration
16075 float motor "Soft limit positive" = 300,200
16076 float motor "Soft limit negative" = 0,0
