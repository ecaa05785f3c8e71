' Quick module definitions: model pattern (Like operator),kind,pitch,stroke,motor definition
LM-100-*,LinearModule,10,100,
LM-200-*,LinearModule,20,200,
RM-90-*,RotaryModule,0,360,
LMM-300*,LinearMotor,5,300,QM400
RMM-*,RotaryMotor,0,340,QM400
