! Robot calibration
16075 float motor "Hard limit positive" = 300,200
16076 float motor "Hard limit negative" = 0,0
