! Robot calibration
16075 float motor "Hard limit positive" = 0
16076 float motor "Hard limit negative" = 0
16077 float motor "Home search range" = 0
16078 float motor "Home position" = 0
