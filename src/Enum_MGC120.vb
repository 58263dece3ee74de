''' <summary>
''' Lays out the addresses of data blocks and the positions inside them: address fields give where
''' each block starts, and each enum's member order gives positions inside a block or an array.
''' Every enum ends in 总数, which equals its member count because values run from 0. Arrays in
''' Define_MGC120 are sized by 总数 - 1, so they keep in step when members are added or removed.
''' </summary>
Module Enum_MGC120
    ''' <summary>
    ''' The only constant address; the others are fields that code can reassign.
    ''' </summary>
    Public Const Addr_ModuleInfo_Fun04 As UInt32 = 0
    ''' <summary>
    ''' Has no initializer, so this and Addr_Monitor hold 0 until assigned.
    ''' </summary>
    Public Addr_JianKong As UInt16
    Public Addr_Monitor As UInt16
    ''' <summary>
    ''' Config_1000 has 63 members, so a block starting here spans 1000 to 1062 and ends just before
    ''' Addr_Config_1063.
    ''' </summary>
    Public Addr_Config_1000 As UInt16 = 1000
    Public Addr_Config_1063 As UInt16 = 1063
    ''' <summary>
    ''' The 32 members of Config_1063 span 1063 to 1094, below this block at 2000.
    ''' </summary>
    Public Addr_Adjust_2000 As UInt16 = 2000
    Public Enum Fun_05
        开机 = 0
        停机 = 1
        自动 = 2
        试机 = 3
        手动 = 4
    End Enum
    ''' <summary>
    ''' 模块名称1 to 10 take 0 to 9, 版本号1 to 5 take 10 to 14 and 模块型号 is 15, so 总数 is 16.
    ''' </summary>
    Public Enum ModuleInfo_Fun04
        模块名称1 = 0
        模块名称2
        模块名称3
        模块名称4
        模块名称5
        模块名称6
        模块名称7
        模块名称8
        模块名称9
        模块名称10
        版本号1
        版本号2
        版本号3
        版本号4
        版本号5
        模块型号
        总数
    End Enum
    ''' <summary>
    ''' Values 0 to 9 index RealTimeByteData, and each member has a like-named enum below.
    ''' </summary>
    Public Enum JianKong
        JianKong1
        JianKong2
        JianKong3
        JianKong4
        JianKong5
        JianKong6
        JianKong7
        JianKong8
        JianKong9
        JianKong10
        总数
    End Enum

    ''' <summary>
    ''' Like every JianKongN enum, it has eight members valued 0 to 7, so 总数 is 8.
    ''' </summary>
    Public Enum JianKong10
        发电正常
        发电过压
        发电欠压
        发电过频
        发电欠频
        保留3
        保留4
        保留5
        总数
    End Enum
    ''' <summary>
    ''' One member plus 总数; it is also the type of the BigConfig_ fields in Define_MGC120.
    ''' </summary>
    Public Enum BigConfig
        Config_1000
        总数
    End Enum

    Public Enum JianKong1
        公共报警
        公共警告报警
        公共停机报警
        保留
        保留1
        保留2
        市电带负载
        发电带负载
        总数
    End Enum

    Public Enum JianKong2
        保留
        超速报警停机
        欠速报警停机
        保留1
        过频报警停机
        欠频报警停机
        过压报警停机
        欠压报警停机
        总数
    End Enum

    Public Enum JianKong3
        保留2
        起动失败
        保留3
        油压低报警停机
        保留
        输入口停机报警
        保留1
        保留4
        总数
    End Enum

    Public Enum JianKong4
        水温高警告报警
        油压低警告报警
        发电过流警告报警
        停机失败警告报警
        油位低警告
        充电失败警告
        电池电压过低警告报警
        电池电压过高警告报警
        总数
    End Enum

    Public Enum JianKong5
        输入口警告报警
        速度信号丢失警告
        冷却液低警告
        温度传感器开路警告
        油压传感器开路警告
        维护时间到警告
        充电器充电失败警告
        过功率警告
        总数
    End Enum

    Public Enum JianKong6
        系统在测试模式
        系统在自动模式
        系统在手动模式
        系统在停机模式
        温度传感器器开路停机
        油压传感器开路停机
        维护时间到停机报警
        过功率停机报警
        总数
    End Enum

    Public Enum JianKong7
        保留
        远端开机输入
        可编程1输入
        保留5
        保留1
        保留2
        保留3
        保留4
        总数
    End Enum

    Public Enum JianKong8
        起动继电器输出
        燃油继电器输出
        点火继电器输出
        可编程输出口1
        可编程输出口2
        保留2
        保留3
        保留4
        总数
    End Enum

    Public Enum JianKong9
        市电故障
        市电正常
        市电过压
        市电欠压
        无市电
        保留1
        保留2
        保留3
        总数
    End Enum

    ''' <summary>
    ''' UA1系数 is 0 and UA2系数 is 3, and 总数 of 10 sizes JZSJData.
    ''' </summary>
    Public Enum Adjust
        UA1系数
        保留2
        保留3
        UA2系数
        保留4
        保留5
        水温电阻型系数
        油压电阻型系数
        液位电阻型系数
        电池电压系数
        总数
    End Enum

    ''' <summary>
    ''' 58 members, 0 to 57, one per RealTimeData word; paired 高位 and 低位 members sit next to each
    ''' other, for example 油机运行累计小时高位 at 42 and its 低位 at 43.
    ''' </summary>
    Public Enum Monitor
        市电UA
        保留02
        保留03
        保留04
        保留05
        保留06
        市电频率
        发电UA
        保留001
        保留002
        保留003
        保留004
        保留005
        发电频率
        保留07
        保留08
        保留09
        传感器1转换值
        传感器1电阻值
        传感器2转换值
        传感器2电阻值
        传感器3转换值
        传感器3电阻值
        转速
        电池电压
        保留10
        保留11
        保留12
        保留13
        保留14
        保留15
        保留16
        保留1
        保留2
        发电机状态
        发电机状态延时
        自动运行状态
        自动运行状态延时
        ATS运行状态
        ATS运行状态延时
        市电状态
        市电状态延时
        油机运行累计小时高位
        油机运行累计小时低位
        油机运行累计分钟
        油机运行累计秒种
        累计开机次数高位
        累计开机次数低位
        保留21
        保留22
        软件版本
        硬件版本
        发布年
        发布月
        发布日
        保留3
        保留4
        保留5
        总数
    End Enum
    Public Enum Config_1000
        市电正常延时
        市电异常延时
        市电欠压阈值
        市电过压阈值
        开关转换间隔
        市电不检测选项
        开机延时
        停机延时
        起动次数
        预热时间
        起动时间
        起动间隔时间
        安全运行时间
        开机怠速时间
        高速暖机时间
        高速散热时间
        停机怠速时间
        得电停机时间
        合闸时间
        发动机汽缸数
        发电机极数
        发电异常延时
        发电过压停机阈值
        发电欠压停机阈值
        欠速停机阈值
        超速停机阈值
        欠频停机阈值
        过频停机阈值
        欠频停机延时
        过频停机延时
        液位过低警告值
        输入口1有效类型
        输入口2有效类型
        输入口3有效类型
        步进电机频率
        步进电机步数
        风门阻塞延时
        风门阻塞时缸温阈值
        风门打开时缸温阈值
        开关量输出口1设置
        开关量输出口2设置
        点火输出设置
        燃油输出设置
        输入口1设置
        输入口1输入延时
        输入口2设置
        输入口2输入延时
        输入口3设置
        输入口3输入延时
        保留27
        保留28
        上电模式选择
        模块地址
        口令
        起动成功条件
        起动成功时发动机转速
        起动成功时发电频率
        起动成功时油压
        起动成功时油压延时
        交流制式
        水温类型
        油压类型
        液位类型
        总数
    End Enum
    ''' <summary>
    ''' Eight X members then eight Y members per curve, so 水温 uses 0 to 15, 油压 uses 16 to 31 and 总数
    ''' is 32.
    ''' </summary>
    Public Enum Config_1063
        水温第1个点X
        水温第2个点X
        水温第3个点X
        水温第4个点X
        水温第5个点X
        水温第6个点X
        水温第7个点X
        水温第8个点X
        水温第1个点Y
        水温第2个点Y
        水温第3个点Y
        水温第4个点Y
        水温第5个点Y
        水温第6个点Y
        水温第7个点Y
        水温第8个点Y
        油压第1个点X
        油压第2个点X
        油压第3个点X
        油压第4个点X
        油压第5个点X
        油压第6个点X
        油压第7个点X
        油压第8个点X
        油压第1个点Y
        油压第2个点Y
        油压第3个点Y
        油压第4个点Y
        油压第5个点Y
        油压第6个点Y
        油压第7个点Y
        油压第8个点Y
        总数
    End Enum
End Module
