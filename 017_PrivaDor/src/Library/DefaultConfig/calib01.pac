! Robot calibration
16075 float motor "Hard limit positive" = 0,0
16076 float motor "Hard limit negative" = 0,0
