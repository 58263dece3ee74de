' Stand-in for the vendor library's EditConfig_ control: one configuration entry as a name, a number
' box in display units, its unit and its range. CValue is the stored value, display value × CNTScale.
Namespace UserControl
    Public Class EditConfig_
        Inherits System.Windows.Forms.UserControl

        ''' <summary>Under Mono, typed text reaches Value only on Enter; Commit takes it in at once.</summary>
        Private Class NumberBox
            Inherits NumericUpDown

            Public Sub Commit()
                ValidateEditText()
            End Sub
        End Class

        Public Enum CVType
            TypeNum
            TypeTime
        End Enum

        Private ReadOnly NameLabel As New Label With {.Location = New Point(0, 4), .Size = New Size(220, 20)}
        Private ReadOnly Number As New NumberBox With {.Location = New Point(225, 0), .Size = New Size(90, 22)}
        Private ReadOnly UnitLabel As New Label With {.Location = New Point(320, 4), .Size = New Size(45, 20)}
        Private ReadOnly RangeLabel As New Label With {.Location = New Point(370, 4), .Size = New Size(150, 20)}
        Private ValueScale As Long = 1

        Public Property CTrackMin As Integer
        Public Property CTrackMax As Integer
        Public Property CView As String
        Public Property CViewStyle As CVType
        Public Property CNumRightMove As Long
        Public Property CRangeRightMove As Long

        Public Sub New()
            Controls.AddRange(New Control() {NameLabel, Number, UnitLabel, RangeLabel})
            Size = New Size(520, 26)
        End Sub

        Public Property CName As String
            Get
                Return NameLabel.Text
            End Get
            Set(ByVal value As String)
                NameLabel.Text = value
            End Set
        End Property

        Public Property CUnit As String
            Get
                Return UnitLabel.Text
            End Get
            Set(ByVal value As String)
                UnitLabel.Text = value
            End Set
        End Property

        Public Property CRange As String
            Get
                Return RangeLabel.Text
            End Get
            Set(ByVal value As String)
                RangeLabel.Text = value
            End Set
        End Property

        Public Property CNTScale As Long
            Get
                Return ValueScale
            End Get
            Set(ByVal value As Long)
                ValueScale = value
            End Set
        End Property

        Public Property CNumPoint As Integer
            Get
                Return Number.DecimalPlaces
            End Get
            Set(ByVal value As Integer)
                Number.DecimalPlaces = value
            End Set
        End Property

        Public Property CNumIncrement As Decimal
            Get
                Return Number.Increment
            End Get
            Set(ByVal value As Decimal)
                Number.Increment = value
            End Set
        End Property

        Public Property CNumMin As Decimal
            Get
                Return Number.Minimum
            End Get
            Set(ByVal value As Decimal)
                Number.Minimum = value
            End Set
        End Property

        Public Property CNumMax As Decimal
            Get
                Return Number.Maximum
            End Get
            Set(ByVal value As Decimal)
                Number.Maximum = value
            End Set
        End Property

        Public Property CValue As Long
            Get
                Number.Commit()
                Return CLng(Number.Value * ValueScale)
            End Get
            Set(ByVal value As Long)
                Number.Commit()
                Number.Value = CDec(value) / ValueScale
            End Set
        End Property
    End Class
End Namespace
