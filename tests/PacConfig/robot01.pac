! Robot configuration
2000 int single "Number of axes" = 2
2002 string single "Robot name" = "Gantry"
2003 int single "Axis mask" = 3
2004 int single "Number of extra axes" = 0
2009 string motorex "GCU_Info" = "(L)(M)(MM)|M-100|m100|3:1|5|300","(L)(M)(MM)|M-100|m100|1:1|5|200"
2010 int motorex "Axis map nodes" = 1,1
2012 string motor "Axis name" = "X","Y"
10008 int single "Servo board configuration code" = 0
10026 int motor "Encoder channel number" = 1,2
10027 int motor "Encoder type" = 0,0
10028 int motor "Amplifier channel" = 1,2
10029 int motor "Amplifier type" = 1,1
10030 int motor "Motor commutation method" = 1,1
