''' <summary>
''' Sets the factory defaults for three address blocks and wraps each one in a BigConfig object.
''' Three module-level UInt16 tables are each sized from the 总数 member of their enumeration.
''' SetInitvalue writes them index by index, then passes each table, its start address, its count
''' and a label to a BigConfig constructor. Code that reads BigConfig_1000, BigConfig_1063 or
''' BigConfig_2000 therefore relies on SetInitvalue having run first. The third table is indexed by
''' Adjust members even though its name and label say 2000.
''' </summary>
Module InitValue_MGC120
    ''' <summary>
    ''' One default per member of Config_1000, Config_1063 and Adjust.
    ''' </summary>
    Public InitValue_Config_1000(Config_1000.总数 - 1) As UInt16
    ''' <summary>
    ''' The upper bound is 总数 - 1, so in Visual Basic each table holds exactly 总数 elements, indexed
    ''' 0 to 总数 - 1.
    ''' </summary>
    Public InitValue_Config_1063(Config_1063.总数 - 1) As UInt16
    ''' <summary>
    ''' Despite its 2000 name, this table is sized and indexed by the Adjust enumeration, and it is
    ''' paired with Addr_Adjust_2000 when BigConfig_2000 is built.
    ''' </summary>
    Public InitValue_Config_2000(Adjust.总数 - 1) As UInt16
    ''' <summary>
    ''' Fills the default tables, then builds the three BigConfig objects; BigConfig_1000, _1063 and
    ''' _2000 stay Nothing until this runs. Any index not assigned here keeps the 0 of a new UInt16
    ''' array.
    ''' </summary>
    Public Sub SetInitvalue()

        InitValue_Config_1000(Config_1000.市电正常延时) = 10
        InitValue_Config_1000(Config_1000.市电异常延时) = 5
        ' Each lower limit stays below its upper partner: 184 is below 276 here, and 196 is below
        ' 264 for the generator pair further down. If one side is edited past the other, no value
        ' lies between the two limits.
        InitValue_Config_1000(Config_1000.市电欠压阈值) = 184
        InitValue_Config_1000(Config_1000.市电过压阈值) = 276
        InitValue_Config_1000(Config_1000.开关转换间隔) = 10
        ' This zero matches a new array, but it still matters when SetInitvalue runs again. The
        ' tables are module-level and are not recreated, so only indices assigned in this method
        ' are reset, and any other index keeps its last value.
        InitValue_Config_1000(Config_1000.市电不检测选项) = 0
        InitValue_Config_1000(Config_1000.开机延时) = 1
        InitValue_Config_1000(Config_1000.停机延时) = 1
        InitValue_Config_1000(Config_1000.起动次数) = 3
        InitValue_Config_1000(Config_1000.预热时间) = 0
        InitValue_Config_1000(Config_1000.起动时间) = 8
        InitValue_Config_1000(Config_1000.起动间隔时间) = 10
        InitValue_Config_1000(Config_1000.安全运行时间) = 10
        InitValue_Config_1000(Config_1000.开机怠速时间) = 0
        InitValue_Config_1000(Config_1000.高速暖机时间) = 10
        InitValue_Config_1000(Config_1000.高速散热时间) = 10
        InitValue_Config_1000(Config_1000.停机怠速时间) = 0
        InitValue_Config_1000(Config_1000.得电停机时间) = 20
        InitValue_Config_1000(Config_1000.合闸时间) = 0
        InitValue_Config_1000(Config_1000.发动机汽缸数) = 1
        InitValue_Config_1000(Config_1000.发电机极数) = 2
        InitValue_Config_1000(Config_1000.发电异常延时) = 100
        InitValue_Config_1000(Config_1000.发电过压停机阈值) = 264
        InitValue_Config_1000(Config_1000.发电欠压停机阈值) = 196
        ' The speed pair 1200 and 3500, and the frequency pair 450 and 570 two lines below, keep
        ' the same rule that the lower threshold sits below the upper one.
        InitValue_Config_1000(Config_1000.欠速停机阈值) = 1200
        InitValue_Config_1000(Config_1000.超速停机阈值) = 3500
        InitValue_Config_1000(Config_1000.欠频停机阈值) = 450
        InitValue_Config_1000(Config_1000.过频停机阈值) = 570
        InitValue_Config_1000(Config_1000.风门阻塞延时) = 5
        InitValue_Config_1000(Config_1000.欠频停机延时) = 10
        InitValue_Config_1000(Config_1000.过频停机延时) = 2
        InitValue_Config_1000(Config_1000.输入口1有效类型) = 0
        InitValue_Config_1000(Config_1000.输入口2有效类型) = 0
        InitValue_Config_1000(Config_1000.输入口3有效类型) = 0
        InitValue_Config_1000(Config_1000.步进电机频率) = 400
        InitValue_Config_1000(Config_1000.步进电机步数) = 128
        InitValue_Config_1000(Config_1000.风门阻塞延时) = 5
        InitValue_Config_1000(Config_1000.风门阻塞时缸温阈值) = 30
        InitValue_Config_1000(Config_1000.风门打开时缸温阈值) = 60
        InitValue_Config_1000(Config_1000.开关量输出口1设置) = 5
        InitValue_Config_1000(Config_1000.开关量输出口2设置) = 6
        InitValue_Config_1000(Config_1000.点火输出设置) = 0
        InitValue_Config_1000(Config_1000.燃油输出设置) = 0
        InitValue_Config_1000(Config_1000.输入口1设置) = 1
        InitValue_Config_1000(Config_1000.输入口1输入延时) = 0
        InitValue_Config_1000(Config_1000.输入口2设置) = 2
        InitValue_Config_1000(Config_1000.输入口2输入延时) = 0
        InitValue_Config_1000(Config_1000.输入口3设置) = 0
        InitValue_Config_1000(Config_1000.输入口3输入延时) = 0
        ' The reserved slots are written explicitly so that a repeat call resets them to 0 as
        ' well.
        InitValue_Config_1000(Config_1000.保留27) = 0
        InitValue_Config_1000(Config_1000.保留28) = 0
        InitValue_Config_1000(Config_1000.上电模式选择) = 1
        InitValue_Config_1000(Config_1000.模块地址) = 1
        ' 318 equals ContrPassword (&H13E) in Define_MGC120.
        InitValue_Config_1000(Config_1000.口令) = 318
        InitValue_Config_1000(Config_1000.起动成功条件) = 2
        InitValue_Config_1000(Config_1000.起动成功时发动机转速) = 840
        InitValue_Config_1000(Config_1000.起动成功时发电频率) = 140
        InitValue_Config_1000(Config_1000.起动成功时油压) = 0
        InitValue_Config_1000(Config_1000.起动成功时油压延时) = 0
        InitValue_Config_1000(Config_1000.交流制式) = 0
        InitValue_Config_1000(Config_1000.水温类型) = 0
        InitValue_Config_1000(Config_1000.油压类型) = 0
        InitValue_Config_1000(Config_1000.液位类型) = 0

        ' Default temperature curve: X steps by 8 from 100 to 156 while Y steps by 20 from 0 to
        ' 140, so point n is (92 + 8n, 20n - 20). For example, point 8 is (156, 140).
        InitValue_Config_1063(Config_1063.水温第1个点X) = 100
        InitValue_Config_1063(Config_1063.水温第2个点X) = 108
        InitValue_Config_1063(Config_1063.水温第3个点X) = 116
        InitValue_Config_1063(Config_1063.水温第4个点X) = 124
        InitValue_Config_1063(Config_1063.水温第5个点X) = 132
        InitValue_Config_1063(Config_1063.水温第6个点X) = 140
        InitValue_Config_1063(Config_1063.水温第7个点X) = 148
        InitValue_Config_1063(Config_1063.水温第8个点X) = 156

        InitValue_Config_1063(Config_1063.水温第1个点Y) = 0
        InitValue_Config_1063(Config_1063.水温第2个点Y) = 20
        InitValue_Config_1063(Config_1063.水温第3个点Y) = 40
        InitValue_Config_1063(Config_1063.水温第4个点Y) = 60
        InitValue_Config_1063(Config_1063.水温第5个点Y) = 80
        InitValue_Config_1063(Config_1063.水温第6个点Y) = 100
        InitValue_Config_1063(Config_1063.水温第7个点Y) = 120
        InitValue_Config_1063(Config_1063.水温第8个点Y) = 140

        ' X rises from 15 to 200, while Y stays 0 for the first two points and 1000 for the last
        ' two, flattening both ends of the curve.
        InitValue_Config_1063(Config_1063.油压第1个点X) = 15
        InitValue_Config_1063(Config_1063.油压第2个点X) = 24
        InitValue_Config_1063(Config_1063.油压第3个点X) = 48
        InitValue_Config_1063(Config_1063.油压第4个点X) = 88
        InitValue_Config_1063(Config_1063.油压第5个点X) = 119
        InitValue_Config_1063(Config_1063.油压第6个点X) = 149
        InitValue_Config_1063(Config_1063.油压第7个点X) = 177
        InitValue_Config_1063(Config_1063.油压第8个点X) = 200

        InitValue_Config_1063(Config_1063.油压第1个点Y) = 0
        InitValue_Config_1063(Config_1063.油压第2个点Y) = 0
        InitValue_Config_1063(Config_1063.油压第3个点Y) = 200
        InitValue_Config_1063(Config_1063.油压第4个点Y) = 400
        InitValue_Config_1063(Config_1063.油压第5个点Y) = 600
        InitValue_Config_1063(Config_1063.油压第6个点Y) = 800
        InitValue_Config_1063(Config_1063.油压第7个点Y) = 1000
        InitValue_Config_1063(Config_1063.油压第8个点Y) = 1000

        ' The UA1, UA2 and battery voltage coefficients all default to 1000, while the three
        ' resistive-type coefficients and the reserved slots 保留2 to 保留5 default to 0.
        InitValue_Config_2000(Adjust.UA1系数) = 1000
        InitValue_Config_2000(Adjust.保留2) = 0
        InitValue_Config_2000(Adjust.保留3) = 0
        InitValue_Config_2000(Adjust.UA2系数) = 1000
        InitValue_Config_2000(Adjust.保留4) = 0
        InitValue_Config_2000(Adjust.保留5) = 0
        InitValue_Config_2000(Adjust.水温电阻型系数) = 0
        InitValue_Config_2000(Adjust.油压电阻型系数) = 0
        InitValue_Config_2000(Adjust.液位电阻型系数) = 0
        InitValue_Config_2000(Adjust.电池电压系数) = 1000
        ' Each count equals its array length, giving ranges 1000..1062, 1063..1094 and 2000..2009.
        ' The 1000 block ends just before the 1063 block starts.
        BigConfig_1000 = New BigConfig(InitValue_Config_1000, Addr_Config_1000, Config_1000.总数, "Config_1000")
        BigConfig_1063 = New BigConfig(InitValue_Config_1063, Addr_Config_1063, Config_1063.总数, "Config_1063")
        ' The label passed here is "Config_2000", while the address and count come from the Adjust
        ' names, so text keyed by the label and code keyed by the enum refer to the same block.
        BigConfig_2000 = New BigConfig(InitValue_Config_2000, Addr_Adjust_2000, Adjust.总数, "Config_2000")
    End Sub
End Module
