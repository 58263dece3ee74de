' Builds default sensor curve tables as fixed-width text, one column per curve, where rows 0 and 1
' of a column give eight matching points.
Imports NorleNix
Imports NorleNix.Common
Module Mod_SensorPoint_MGC120


	'********************************************************************************
	' 传感器曲线设置信息
	'********************************************************************************
	Public Edit_OilIn_Curve(,) As String
	Public Edit_TemIn_Curve(,) As String
	Public Edit_FuelIn_Curve(,) As String
	''' <summary>
	''' Each call replaces the arrays it assigns with fresh ones, so any edits made to those tables
	''' are discarded.
	''' </summary>
	Public Sub Initial_CurvePoint()

		' The bounds are upper indexes, so the table is 2 by 5: rows 0 and 1 for curves 0 to 4.
		Edit_TemIn_Curve = New String(1, 4) {}

		' Each string holds eight numbers right-aligned in five-character fields, and in every row
		' 0 the values never decrease from left to right.
		Edit_TemIn_Curve(0, 0) = "  100  108  116  131  139  154  176  176"
		Edit_TemIn_Curve(0, 1) = "  100  108  116  131  139  154  176  176"
		Edit_TemIn_Curve(0, 2) = "  114  186  324  436  599  839 1198 2625"
		Edit_TemIn_Curve(0, 3) = "  100  108  116  131  139  154  176  176"
		Edit_TemIn_Curve(0, 4) = "  100  108  116  131  139  154  176  176"

		Edit_TemIn_Curve(1, 0) = "    0   20   40   80  100  140  200  200"
		Edit_TemIn_Curve(1, 1) = "    0   20   40   80  100  140  200  200"
		' Row 1 of curve 2 falls from 100 to 0 while its row 0 rises, so its points run opposite
		' to the other curves.
		Edit_TemIn_Curve(1, 2) = "  100   80   60   50   40   30   20    0"
		Edit_TemIn_Curve(1, 3) = "    0   20   40   80  100  140  200  200"
		Edit_TemIn_Curve(1, 4) = "    0   20   40   80  100  140  200  200"

		' 2 by 12, holding curves 0 to 11.
		Edit_OilIn_Curve = New String(1, 11) {}

		Edit_OilIn_Curve(0, 0) = "   25   35   59   98  134  162  192  200"
		Edit_OilIn_Curve(0, 1) = "   25   35   59   98  134  162  192  200"
		Edit_OilIn_Curve(0, 2) = "   25   35   59   98  134  162  192  200"
		Edit_OilIn_Curve(0, 3) = "   25   35   59   98  134  162  192  200"
		Edit_OilIn_Curve(0, 4) = "    0   16   32   48   64   96  128  176"
		Edit_OilIn_Curve(0, 5) = "   25   35   59   98  134  162  192  200"
		Edit_OilIn_Curve(0, 6) = "   15   24   48   88  119  149  177  200"
		Edit_OilIn_Curve(0, 7) = "    0   10   49   88  119  149  178  240"
		Edit_OilIn_Curve(0, 8) = "    0   38   62  101  127  160  206  207"
		Edit_OilIn_Curve(0, 9) = "   12   58   93  124  152  184  250  251"
		Edit_OilIn_Curve(0, 10) = "   15   30   50   86  100  132  168  200"
		Edit_OilIn_Curve(0, 11) = "   15   30   50   86  100  132  168  200"

		Edit_OilIn_Curve(1, 0) = "    0    0  200  400  600  800 1000 1000"
		Edit_OilIn_Curve(1, 1) = "    0    0  200  400  600  800 1000 1000"
		Edit_OilIn_Curve(1, 2) = "    0    0  200  400  600  800 1000 1000"
		Edit_OilIn_Curve(1, 3) = "    0    0  200  400  600  800 1000 1000"
		Edit_OilIn_Curve(1, 4) = "    0    0  179  241  338  503  703 1034"
		Edit_OilIn_Curve(1, 5) = "    0    0  200  400  600  800 1000 1000"
		Edit_OilIn_Curve(1, 6) = "    0    0  200  400  600  800 1000 1000"
		Edit_OilIn_Curve(1, 7) = "    0    0  200  400  600  800 1000 1000"
		' Curve 8 likewise descends, from 1034 to 0.
		Edit_OilIn_Curve(1, 8) = " 1034 1034  758  483  345  207   69    0"
		Edit_OilIn_Curve(1, 9) = "    0  200  400  600  800 1000 1000 1000"
		Edit_OilIn_Curve(1, 10) = "    0  100  200  400  500  700 1000 1000"
		Edit_OilIn_Curve(1, 11) = "    0  100  200  400  500  700 1000 1000"


	End Sub


End Module
