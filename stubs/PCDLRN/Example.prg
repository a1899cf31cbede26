# Example part program for the PCDLRN stand-in (not a real host file).
# One command per line as KEY=value tokens; quote a value with spaces ("" is a quote inside).
# Lines starting with # and blank lines are comments: kept on rewrite, not commands.
#   TYPE=name or number (OBTYPE)   ID=name   ARM=MASTER|SLAVE (optional)
#   F<n>=text            text field number n (GetText/PutText)
#   T<n>=a|b|c@k         toggle field n with choices a, b, c; choice k (1-based) is selected
#   NOMINAL PLUS MINUS AXIS FEAT1   dimension values (numbers with a decimal point)
#   USEPIN=True|False    feature value; Indent, InitHits, PermHits are F36, F72, F73

# Defaults for the K-fields of every dimension axis.
TYPE=TRACE_FIELD ID=TR1 ARM=MASTER F257=K2005/0 F258=1,2,3 F473=255 F256=0
TYPE=TRACE_FIELD ID=TR2 ARM=MASTER F257=K2006/0 F258=0,1,0 F473=255 F256=0
TYPE=TRACE_FIELD ID=TR3 ARM=MASTER F257=K2434/0 F258=0,0,1 F473=255 F256=0

TYPE=ALIGNMENT ID=A1 ARM=MASTER

# Contact features
TYPE=AUTO_VECTOR_POINT ID=PNT1 ARM=MASTER F77=0 T41=Theo|Actl|None@1 F78=0 F555=0 F75=0 F36=0 T607=No|Yes@1 T510=No|Yes@1 T233="Find Noms|Master|Nominals|Vector|SetNomsAx@3" T45=None|Both|Before|After@2 USEPIN=False F72=1 F73=1 F79=2
TYPE=AUTO_SURFACE_POINT ID=PNT2 ARM=MASTER F77=0.5 T41=Theo|Actl|None@2 F78=0 F555=0 F75=0 F36=0 T607=No|Yes@2 T510=No|Yes@1 T233="Find Noms|Master|Nominals|Vector|SetNomsAx@5" T45=None|Both|Before|After@1 USEPIN=False F72=1 F73=1 F79=2
TYPE=AUTO_CIRCLE ID=CIR1 ARM=MASTER F77=0 T41=Theo|Actl|None@1 F78=2 F555=2 F75=1 F36=0.5 T607=No|Yes@1 T510=No|Yes@2 T233="Find Noms|Master|Nominals|Vector@3" T45=None|Both|Before|After@2 USEPIN=True F72=4 F73=4 F79=5
TYPE=AUTO_CIRCLE ID=CIR2 ARM=SLAVE F77=0 T41=Theo|Actl|None@3 F78=3 F555=3 F75=1 F36=0.5 T607=No|Yes@1 T510=No|Yes@1 T233="Find Noms|Master|Nominals|Vector@1" T45=None|Both|Before|After@3 USEPIN=False F72=6 F73=6 F79=5
TYPE=AUTO_CYLINDER ID=CYL1 ARM=MASTER F77=0 T41=Theo|Actl|None@1 F78=1 F555=1 F75=0 F36=1 T607=No|Yes@1 T510=No|Yes@1 T233="Find Noms|Master|Nominals|Vector@3" T45=None|Both|Before|After@4 USEPIN=False F72=8 F73=8 F79=3 F556=30

TYPE=ALIGNMENT ID=A2 ARM=MASTER

# Laser features (F3 = the coordinate system they refer to)
TYPE=LASER_SURFACE_POINT ID=LPNT1 ARM=MASTER F3=A1 F77=0 T41=Theo|Actl|None@1 T605=Off|On@2 T606=Off|On@1 F560=30 F899=10 F900=10 T171=No|Yes@1 F851=1 F850=1 T51="Least Squares|Min/Max@1" T865=Low|Medium|High@2 T855=Normal|Fast|Fine@1 T864=Off|On@1 T913=0|5|10|15|20|25|30|35|40|45|50|55|60|65|70|75|80|85|90|95|100@1 T857=1|2|3|4@2 F561=20 F562=2 F563=500 F866=3 F867=97
TYPE=LASER_CIRCLE ID=LCIR1 ARM=MASTER F3=A1 F77=0 T41=Theo|Actl|None@1 T605=Off|On@1 T606=Off|On@2 F560=50 F899=5 F900=8 T171=No|Yes@2 F851=0.5 F850=0.5 T51="Least Squares|Min/Max@2" T865=Low|Medium|High@3 T855=Normal|Fast|Fine@3 T864=Off|On@2 T913=0|5|10|15|20|25|30|35|40|45|50|55|60|65|70|75|80|85|90|95|100@3 T857=1|2|3|4@1 F561=25 F562=1 F563=400
TYPE=LASER_ROUND_SLOT ID=LSLT1 ARM=MASTER F3=A2 F77=0 T41=Theo|Actl|None@1 T605=Off|On@1 T606=Off|On@1 F560=40 F899=6 F900=6 T171=No|Yes@1 F851=0.5 F850=0.5 T51="Least Squares|Min/Max@1" T865=Low|Medium|High@1 T855=Normal|Fast|Fine@2 T864=Off|On@1 T913=0|5|10|15|20|25|30|35|40|45|50|55|60|65|70|75|80|85|90|95|100@1 T857=1|2|3|4@3

# Location dimension with its own K-fields (one comma entry per axis)
TYPE=TRACE_FIELD ID=TR4 ARM=MASTER F257=K2005 F258=4,0,2 F473=255 F256=0
TYPE=TRACE_FIELD ID=TR5 ARM=MASTER F257=K2006 F258=1,0,1 F473=255 F256=0
TYPE=TRACE_FIELD ID=TR6 ARM=MASTER F257=K2434 F258=0,1,1 F473=255 F256=0
TYPE=DIMENSION_START_LOCATION ID=LOC1 ARM=MASTER FEAT1=CIR1
TYPE=DIMENSION_X_LOCATION ARM=MASTER NOMINAL=25 PLUS=0.1 MINUS=0.1 AXIS=X
TYPE=DIMENSION_Y_LOCATION ARM=MASTER NOMINAL=40 PLUS=0.1 MINUS=0.1 AXIS=Y
TYPE=DIMENSION_D_LOCATION ARM=MASTER NOMINAL=12 PLUS=0.05 MINUS=0.02 AXIS=D
TYPE=DIMENSION_END_LOCATION ARM=MASTER

# Distance without trace fields above it: takes the defaults
TYPE=DIMENSION_2D_DISTANCE ID=DIST1 ARM=MASTER FEAT1=CIR1 NOMINAL=50 PLUS=0.2 MINUS=0.2 AXIS=M
