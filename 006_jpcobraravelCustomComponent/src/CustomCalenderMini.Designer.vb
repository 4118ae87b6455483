Partial Public Class CustomCalenderMini

    Private CustomLabel_Day00 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day01 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day02 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day03 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day04 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day05 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day06 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day10 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day11 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day12 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day13 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day14 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day15 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day16 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day20 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day21 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day22 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day23 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day24 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day25 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day26 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day30 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day31 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day32 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day33 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day34 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day35 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day36 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day40 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day41 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day42 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day43 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day44 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day45 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day46 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day50 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day51 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day52 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day53 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day54 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day55 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Day56 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_WDay0 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_WDay1 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_WDay2 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_WDay3 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_WDay4 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_WDay5 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_WDay6 As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomLabel_Title As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomButton_Today As jp.co.braravel.CustomComponent.CustomButton
    Private customLabel_Today As jp.co.braravel.CustomComponent.CustomLabel
    Private CustomButton_NextYear As jp.co.braravel.CustomComponent.CustomButton
    Private CustomButton_NextMonth As jp.co.braravel.CustomComponent.CustomButton
    Private CustomButton_PrevYear As jp.co.braravel.CustomComponent.CustomButton
    Private CustomButton_PrevMonth As jp.co.braravel.CustomComponent.CustomButton

    Private components As System.ComponentModel.Container = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub InitializeComponent()
        Me.CustomLabel_Day00 = New CustomLabel
        Me.CustomLabel_Day01 = New CustomLabel
        Me.CustomLabel_Day02 = New CustomLabel
        Me.CustomLabel_Day03 = New CustomLabel
        Me.CustomLabel_Day04 = New CustomLabel
        Me.CustomLabel_Day05 = New CustomLabel
        Me.CustomLabel_Day06 = New CustomLabel
        Me.CustomLabel_Day10 = New CustomLabel
        Me.CustomLabel_Day11 = New CustomLabel
        Me.CustomLabel_Day12 = New CustomLabel
        Me.CustomLabel_Day13 = New CustomLabel
        Me.CustomLabel_Day14 = New CustomLabel
        Me.CustomLabel_Day15 = New CustomLabel
        Me.CustomLabel_Day16 = New CustomLabel
        Me.CustomLabel_Day20 = New CustomLabel
        Me.CustomLabel_Day21 = New CustomLabel
        Me.CustomLabel_Day22 = New CustomLabel
        Me.CustomLabel_Day23 = New CustomLabel
        Me.CustomLabel_Day24 = New CustomLabel
        Me.CustomLabel_Day25 = New CustomLabel
        Me.CustomLabel_Day26 = New CustomLabel
        Me.CustomLabel_Day30 = New CustomLabel
        Me.CustomLabel_Day31 = New CustomLabel
        Me.CustomLabel_Day32 = New CustomLabel
        Me.CustomLabel_Day33 = New CustomLabel
        Me.CustomLabel_Day34 = New CustomLabel
        Me.CustomLabel_Day35 = New CustomLabel
        Me.CustomLabel_Day36 = New CustomLabel
        Me.CustomLabel_Day40 = New CustomLabel
        Me.CustomLabel_Day41 = New CustomLabel
        Me.CustomLabel_Day42 = New CustomLabel
        Me.CustomLabel_Day43 = New CustomLabel
        Me.CustomLabel_Day44 = New CustomLabel
        Me.CustomLabel_Day45 = New CustomLabel
        Me.CustomLabel_Day46 = New CustomLabel
        Me.CustomLabel_Day50 = New CustomLabel
        Me.CustomLabel_Day51 = New CustomLabel
        Me.CustomLabel_Day52 = New CustomLabel
        Me.CustomLabel_Day53 = New CustomLabel
        Me.CustomLabel_Day54 = New CustomLabel
        Me.CustomLabel_Day55 = New CustomLabel
        Me.CustomLabel_Day56 = New CustomLabel
        Me.CustomLabel_WDay0 = New CustomLabel
        Me.CustomLabel_WDay1 = New CustomLabel
        Me.CustomLabel_WDay2 = New CustomLabel
        Me.CustomLabel_WDay3 = New CustomLabel
        Me.CustomLabel_WDay4 = New CustomLabel
        Me.CustomLabel_WDay5 = New CustomLabel
        Me.CustomLabel_WDay6 = New CustomLabel
        Me.CustomLabel_Title = New CustomLabel
        Me.CustomButton_NextYear = New CustomButton
        Me.CustomButton_NextMonth = New CustomButton
        Me.CustomButton_PrevYear = New CustomButton
        Me.CustomButton_PrevMonth = New CustomButton
        Me.CustomButton_Today = New CustomButton
        Me.customLabel_Today = New CustomLabel
        Me.SuspendLayout()
        '
        'CustomLabel_Day00
        '
        Me.CustomLabel_Day00.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day00.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day00.ForcusedRect = True
        Me.CustomLabel_Day00.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day00.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day00.Location = New System.Drawing.Point(4, 44)
        Me.CustomLabel_Day00.Name = "CustomLabel_Day00"
        Me.CustomLabel_Day00.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day00.TabIndex = 0
        '
        'CustomLabel_Day01
        '
        Me.CustomLabel_Day01.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day01.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day01.ForcusedRect = True
        Me.CustomLabel_Day01.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day01.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day01.Location = New System.Drawing.Point(30, 44)
        Me.CustomLabel_Day01.Name = "CustomLabel_Day01"
        Me.CustomLabel_Day01.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day01.TabIndex = 1
        '
        'CustomLabel_Day02
        '
        Me.CustomLabel_Day02.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day02.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day02.ForcusedRect = True
        Me.CustomLabel_Day02.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day02.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day02.Location = New System.Drawing.Point(56, 44)
        Me.CustomLabel_Day02.Name = "CustomLabel_Day02"
        Me.CustomLabel_Day02.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day02.TabIndex = 2
        '
        'CustomLabel_Day03
        '
        Me.CustomLabel_Day03.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day03.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day03.ForcusedRect = True
        Me.CustomLabel_Day03.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day03.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day03.Location = New System.Drawing.Point(82, 44)
        Me.CustomLabel_Day03.Name = "CustomLabel_Day03"
        Me.CustomLabel_Day03.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day03.TabIndex = 3
        '
        'CustomLabel_Day04
        '
        Me.CustomLabel_Day04.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day04.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day04.ForcusedRect = True
        Me.CustomLabel_Day04.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day04.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day04.Location = New System.Drawing.Point(108, 44)
        Me.CustomLabel_Day04.Name = "CustomLabel_Day04"
        Me.CustomLabel_Day04.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day04.TabIndex = 4
        '
        'CustomLabel_Day05
        '
        Me.CustomLabel_Day05.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day05.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day05.ForcusedRect = True
        Me.CustomLabel_Day05.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day05.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day05.Location = New System.Drawing.Point(134, 44)
        Me.CustomLabel_Day05.Name = "CustomLabel_Day05"
        Me.CustomLabel_Day05.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day05.TabIndex = 5
        '
        'CustomLabel_Day06
        '
        Me.CustomLabel_Day06.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day06.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day06.ForcusedRect = True
        Me.CustomLabel_Day06.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day06.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day06.Location = New System.Drawing.Point(160, 44)
        Me.CustomLabel_Day06.Name = "CustomLabel_Day06"
        Me.CustomLabel_Day06.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day06.TabIndex = 6
        '
        'CustomLabel_Day10
        '
        Me.CustomLabel_Day10.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day10.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day10.ForcusedRect = True
        Me.CustomLabel_Day10.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day10.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day10.Location = New System.Drawing.Point(4, 62)
        Me.CustomLabel_Day10.Name = "CustomLabel_Day10"
        Me.CustomLabel_Day10.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day10.TabIndex = 10
        '
        'CustomLabel_Day11
        '
        Me.CustomLabel_Day11.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day11.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day11.ForcusedRect = True
        Me.CustomLabel_Day11.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day11.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day11.Location = New System.Drawing.Point(30, 62)
        Me.CustomLabel_Day11.Name = "CustomLabel_Day11"
        Me.CustomLabel_Day11.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day11.TabIndex = 11
        '
        'CustomLabel_Day12
        '
        Me.CustomLabel_Day12.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day12.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day12.ForcusedRect = True
        Me.CustomLabel_Day12.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day12.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day12.Location = New System.Drawing.Point(56, 62)
        Me.CustomLabel_Day12.Name = "CustomLabel_Day12"
        Me.CustomLabel_Day12.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day12.TabIndex = 12
        '
        'CustomLabel_Day13
        '
        Me.CustomLabel_Day13.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day13.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day13.ForcusedRect = True
        Me.CustomLabel_Day13.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day13.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day13.Location = New System.Drawing.Point(82, 62)
        Me.CustomLabel_Day13.Name = "CustomLabel_Day13"
        Me.CustomLabel_Day13.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day13.TabIndex = 13
        '
        'CustomLabel_Day14
        '
        Me.CustomLabel_Day14.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day14.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day14.ForcusedRect = True
        Me.CustomLabel_Day14.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day14.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day14.Location = New System.Drawing.Point(108, 62)
        Me.CustomLabel_Day14.Name = "CustomLabel_Day14"
        Me.CustomLabel_Day14.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day14.TabIndex = 14
        '
        'CustomLabel_Day15
        '
        Me.CustomLabel_Day15.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day15.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day15.ForcusedRect = True
        Me.CustomLabel_Day15.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day15.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day15.Location = New System.Drawing.Point(134, 62)
        Me.CustomLabel_Day15.Name = "CustomLabel_Day15"
        Me.CustomLabel_Day15.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day15.TabIndex = 15
        '
        'CustomLabel_Day16
        '
        Me.CustomLabel_Day16.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day16.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day16.ForcusedRect = True
        Me.CustomLabel_Day16.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day16.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day16.Location = New System.Drawing.Point(160, 62)
        Me.CustomLabel_Day16.Name = "CustomLabel_Day16"
        Me.CustomLabel_Day16.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day16.TabIndex = 16
        '
        'CustomLabel_Day20
        '
        Me.CustomLabel_Day20.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day20.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day20.ForcusedRect = True
        Me.CustomLabel_Day20.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day20.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day20.Location = New System.Drawing.Point(4, 80)
        Me.CustomLabel_Day20.Name = "CustomLabel_Day20"
        Me.CustomLabel_Day20.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day20.TabIndex = 20
        '
        'CustomLabel_Day21
        '
        Me.CustomLabel_Day21.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day21.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day21.ForcusedRect = True
        Me.CustomLabel_Day21.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day21.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day21.Location = New System.Drawing.Point(30, 80)
        Me.CustomLabel_Day21.Name = "CustomLabel_Day21"
        Me.CustomLabel_Day21.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day21.TabIndex = 21
        '
        'CustomLabel_Day22
        '
        Me.CustomLabel_Day22.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day22.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day22.ForcusedRect = True
        Me.CustomLabel_Day22.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day22.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day22.Location = New System.Drawing.Point(56, 80)
        Me.CustomLabel_Day22.Name = "CustomLabel_Day22"
        Me.CustomLabel_Day22.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day22.TabIndex = 22
        '
        'CustomLabel_Day23
        '
        Me.CustomLabel_Day23.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day23.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day23.ForcusedRect = True
        Me.CustomLabel_Day23.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day23.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day23.Location = New System.Drawing.Point(82, 80)
        Me.CustomLabel_Day23.Name = "CustomLabel_Day23"
        Me.CustomLabel_Day23.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day23.TabIndex = 23
        '
        'CustomLabel_Day24
        '
        Me.CustomLabel_Day24.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day24.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day24.ForcusedRect = True
        Me.CustomLabel_Day24.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day24.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day24.Location = New System.Drawing.Point(108, 80)
        Me.CustomLabel_Day24.Name = "CustomLabel_Day24"
        Me.CustomLabel_Day24.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day24.TabIndex = 24
        '
        'CustomLabel_Day25
        '
        Me.CustomLabel_Day25.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day25.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day25.ForcusedRect = True
        Me.CustomLabel_Day25.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day25.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day25.Location = New System.Drawing.Point(134, 80)
        Me.CustomLabel_Day25.Name = "CustomLabel_Day25"
        Me.CustomLabel_Day25.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day25.TabIndex = 25
        '
        'CustomLabel_Day26
        '
        Me.CustomLabel_Day26.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day26.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day26.ForcusedRect = True
        Me.CustomLabel_Day26.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day26.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day26.Location = New System.Drawing.Point(160, 80)
        Me.CustomLabel_Day26.Name = "CustomLabel_Day26"
        Me.CustomLabel_Day26.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day26.TabIndex = 26
        '
        'CustomLabel_Day30
        '
        Me.CustomLabel_Day30.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day30.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day30.ForcusedRect = True
        Me.CustomLabel_Day30.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day30.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day30.Location = New System.Drawing.Point(4, 98)
        Me.CustomLabel_Day30.Name = "CustomLabel_Day30"
        Me.CustomLabel_Day30.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day30.TabIndex = 30
        '
        'CustomLabel_Day31
        '
        Me.CustomLabel_Day31.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day31.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day31.ForcusedRect = True
        Me.CustomLabel_Day31.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day31.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day31.Location = New System.Drawing.Point(30, 98)
        Me.CustomLabel_Day31.Name = "CustomLabel_Day31"
        Me.CustomLabel_Day31.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day31.TabIndex = 31
        '
        'CustomLabel_Day32
        '
        Me.CustomLabel_Day32.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day32.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day32.ForcusedRect = True
        Me.CustomLabel_Day32.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day32.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day32.Location = New System.Drawing.Point(56, 98)
        Me.CustomLabel_Day32.Name = "CustomLabel_Day32"
        Me.CustomLabel_Day32.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day32.TabIndex = 32
        '
        'CustomLabel_Day33
        '
        Me.CustomLabel_Day33.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day33.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day33.ForcusedRect = True
        Me.CustomLabel_Day33.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day33.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day33.Location = New System.Drawing.Point(82, 98)
        Me.CustomLabel_Day33.Name = "CustomLabel_Day33"
        Me.CustomLabel_Day33.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day33.TabIndex = 33
        '
        'CustomLabel_Day34
        '
        Me.CustomLabel_Day34.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day34.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day34.ForcusedRect = True
        Me.CustomLabel_Day34.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day34.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day34.Location = New System.Drawing.Point(108, 98)
        Me.CustomLabel_Day34.Name = "CustomLabel_Day34"
        Me.CustomLabel_Day34.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day34.TabIndex = 34
        '
        'CustomLabel_Day35
        '
        Me.CustomLabel_Day35.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day35.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day35.ForcusedRect = True
        Me.CustomLabel_Day35.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day35.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day35.Location = New System.Drawing.Point(134, 98)
        Me.CustomLabel_Day35.Name = "CustomLabel_Day35"
        Me.CustomLabel_Day35.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day35.TabIndex = 35
        '
        'CustomLabel_Day36
        '
        Me.CustomLabel_Day36.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day36.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day36.ForcusedRect = True
        Me.CustomLabel_Day36.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day36.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day36.Location = New System.Drawing.Point(160, 98)
        Me.CustomLabel_Day36.Name = "CustomLabel_Day36"
        Me.CustomLabel_Day36.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day36.TabIndex = 36
        '
        'CustomLabel_Day40
        '
        Me.CustomLabel_Day40.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day40.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day40.ForcusedRect = True
        Me.CustomLabel_Day40.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day40.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day40.Location = New System.Drawing.Point(4, 116)
        Me.CustomLabel_Day40.Name = "CustomLabel_Day40"
        Me.CustomLabel_Day40.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day40.TabIndex = 40
        '
        'CustomLabel_Day41
        '
        Me.CustomLabel_Day41.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day41.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day41.ForcusedRect = True
        Me.CustomLabel_Day41.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day41.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day41.Location = New System.Drawing.Point(30, 116)
        Me.CustomLabel_Day41.Name = "CustomLabel_Day41"
        Me.CustomLabel_Day41.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day41.TabIndex = 41
        '
        'CustomLabel_Day42
        '
        Me.CustomLabel_Day42.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day42.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day42.ForcusedRect = True
        Me.CustomLabel_Day42.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day42.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day42.Location = New System.Drawing.Point(56, 116)
        Me.CustomLabel_Day42.Name = "CustomLabel_Day42"
        Me.CustomLabel_Day42.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day42.TabIndex = 42
        '
        'CustomLabel_Day43
        '
        Me.CustomLabel_Day43.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day43.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day43.ForcusedRect = True
        Me.CustomLabel_Day43.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day43.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day43.Location = New System.Drawing.Point(82, 116)
        Me.CustomLabel_Day43.Name = "CustomLabel_Day43"
        Me.CustomLabel_Day43.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day43.TabIndex = 43
        '
        'CustomLabel_Day44
        '
        Me.CustomLabel_Day44.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day44.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day44.ForcusedRect = True
        Me.CustomLabel_Day44.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day44.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day44.Location = New System.Drawing.Point(108, 116)
        Me.CustomLabel_Day44.Name = "CustomLabel_Day44"
        Me.CustomLabel_Day44.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day44.TabIndex = 44
        '
        'CustomLabel_Day45
        '
        Me.CustomLabel_Day45.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day45.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day45.ForcusedRect = True
        Me.CustomLabel_Day45.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day45.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day45.Location = New System.Drawing.Point(134, 116)
        Me.CustomLabel_Day45.Name = "CustomLabel_Day45"
        Me.CustomLabel_Day45.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day45.TabIndex = 45
        '
        'CustomLabel_Day46
        '
        Me.CustomLabel_Day46.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day46.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day46.ForcusedRect = True
        Me.CustomLabel_Day46.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day46.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day46.Location = New System.Drawing.Point(160, 116)
        Me.CustomLabel_Day46.Name = "CustomLabel_Day46"
        Me.CustomLabel_Day46.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day46.TabIndex = 46
        '
        'CustomLabel_Day50
        '
        Me.CustomLabel_Day50.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day50.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day50.ForcusedRect = True
        Me.CustomLabel_Day50.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day50.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day50.Location = New System.Drawing.Point(4, 134)
        Me.CustomLabel_Day50.Name = "CustomLabel_Day50"
        Me.CustomLabel_Day50.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day50.TabIndex = 50
        '
        'CustomLabel_Day51
        '
        Me.CustomLabel_Day51.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day51.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day51.ForcusedRect = True
        Me.CustomLabel_Day51.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day51.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day51.Location = New System.Drawing.Point(30, 134)
        Me.CustomLabel_Day51.Name = "CustomLabel_Day51"
        Me.CustomLabel_Day51.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day51.TabIndex = 51
        '
        'CustomLabel_Day52
        '
        Me.CustomLabel_Day52.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day52.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day52.ForcusedRect = True
        Me.CustomLabel_Day52.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day52.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day52.Location = New System.Drawing.Point(56, 134)
        Me.CustomLabel_Day52.Name = "CustomLabel_Day52"
        Me.CustomLabel_Day52.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day52.TabIndex = 52
        '
        'CustomLabel_Day53
        '
        Me.CustomLabel_Day53.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day53.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day53.ForcusedRect = True
        Me.CustomLabel_Day53.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day53.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day53.Location = New System.Drawing.Point(82, 134)
        Me.CustomLabel_Day53.Name = "CustomLabel_Day53"
        Me.CustomLabel_Day53.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day53.TabIndex = 53
        '
        'CustomLabel_Day54
        '
        Me.CustomLabel_Day54.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day54.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day54.ForcusedRect = True
        Me.CustomLabel_Day54.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day54.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day54.Location = New System.Drawing.Point(108, 134)
        Me.CustomLabel_Day54.Name = "CustomLabel_Day54"
        Me.CustomLabel_Day54.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day54.TabIndex = 54
        '
        'CustomLabel_Day55
        '
        Me.CustomLabel_Day55.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day55.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day55.ForcusedRect = True
        Me.CustomLabel_Day55.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day55.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day55.Location = New System.Drawing.Point(134, 134)
        Me.CustomLabel_Day55.Name = "CustomLabel_Day55"
        Me.CustomLabel_Day55.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day55.TabIndex = 55
        '
        'CustomLabel_Day56
        '
        Me.CustomLabel_Day56.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Day56.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Day56.ForcusedRect = True
        Me.CustomLabel_Day56.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Day56.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Day56.Location = New System.Drawing.Point(160, 134)
        Me.CustomLabel_Day56.Name = "CustomLabel_Day56"
        Me.CustomLabel_Day56.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_Day56.TabIndex = 56
        '
        'CustomLabel_WDay0
        '
        Me.CustomLabel_WDay0.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_WDay0.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_WDay0.ForcusedRect = False
        Me.CustomLabel_WDay0.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_WDay0.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_WDay0.Location = New System.Drawing.Point(4, 26)
        Me.CustomLabel_WDay0.Name = "CustomLabel_WDay0"
        Me.CustomLabel_WDay0.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_WDay0.TabIndex = 0
        '
        'CustomLabel_WDay1
        '
        Me.CustomLabel_WDay1.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_WDay1.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_WDay1.ForcusedRect = False
        Me.CustomLabel_WDay1.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_WDay1.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_WDay1.Location = New System.Drawing.Point(30, 26)
        Me.CustomLabel_WDay1.Name = "CustomLabel_WDay1"
        Me.CustomLabel_WDay1.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_WDay1.TabIndex = 1
        '
        'CustomLabel_WDay2
        '
        Me.CustomLabel_WDay2.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_WDay2.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_WDay2.ForcusedRect = False
        Me.CustomLabel_WDay2.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_WDay2.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_WDay2.Location = New System.Drawing.Point(56, 26)
        Me.CustomLabel_WDay2.Name = "CustomLabel_WDay2"
        Me.CustomLabel_WDay2.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_WDay2.TabIndex = 2
        '
        'CustomLabel_WDay3
        '
        Me.CustomLabel_WDay3.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_WDay3.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_WDay3.ForcusedRect = False
        Me.CustomLabel_WDay3.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_WDay3.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_WDay3.Location = New System.Drawing.Point(82, 26)
        Me.CustomLabel_WDay3.Name = "CustomLabel_WDay3"
        Me.CustomLabel_WDay3.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_WDay3.TabIndex = 3
        '
        'CustomLabel_WDay4
        '
        Me.CustomLabel_WDay4.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_WDay4.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_WDay4.ForcusedRect = False
        Me.CustomLabel_WDay4.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_WDay4.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_WDay4.Location = New System.Drawing.Point(108, 26)
        Me.CustomLabel_WDay4.Name = "CustomLabel_WDay4"
        Me.CustomLabel_WDay4.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_WDay4.TabIndex = 4
        '
        'CustomLabel_WDay5
        '
        Me.CustomLabel_WDay5.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_WDay5.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_WDay5.ForcusedRect = False
        Me.CustomLabel_WDay5.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_WDay5.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_WDay5.Location = New System.Drawing.Point(134, 26)
        Me.CustomLabel_WDay5.Name = "CustomLabel_WDay5"
        Me.CustomLabel_WDay5.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_WDay5.TabIndex = 5
        '
        'CustomLabel_WDay6
        '
        Me.CustomLabel_WDay6.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_WDay6.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_WDay6.ForcusedRect = False
        Me.CustomLabel_WDay6.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_WDay6.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_WDay6.Location = New System.Drawing.Point(160, 26)
        Me.CustomLabel_WDay6.Name = "CustomLabel_WDay6"
        Me.CustomLabel_WDay6.Size = New System.Drawing.Size(24, 16)
        Me.CustomLabel_WDay6.TabIndex = 6
        '
        'CustomLabel_Title
        '
        Me.CustomLabel_Title.BackColor = System.Drawing.SystemColors.Window
        Me.CustomLabel_Title.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomLabel_Title.ForcusedRect = False
        Me.CustomLabel_Title.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomLabel_Title.LabelType = CustomLabel.enumLabelType.Caption
        Me.CustomLabel_Title.Location = New System.Drawing.Point(4, 4)
        Me.CustomLabel_Title.Name = "CustomLabel_Title"
        Me.CustomLabel_Title.Size = New System.Drawing.Size(180, 20)
        Me.CustomLabel_Title.TabIndex = 0
        Me.CustomLabel_Title.Text = "CustomLabel_Title"
        Me.CustomLabel_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomButton_NextYear
        '
        Me.CustomButton_NextYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_NextYear.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_NextYear.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_NextYear.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_NextYear.Location = New System.Drawing.Point(156, 172)
        Me.CustomButton_NextYear.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_NextYear.MouseHoverOnColor = System.Drawing.SystemColors.ControlDark
        Me.CustomButton_NextYear.Name = "CustomButton_NextYear"
        Me.CustomButton_NextYear.Size = New System.Drawing.Size(28, 22)
        Me.CustomButton_NextYear.TabIndex = 0
        Me.CustomButton_NextYear.Text = ">>"
        AddHandler Me.CustomButton_NextYear.Click, AddressOf Me.CustomButton_NextYear_Click
        '
        'CustomButton_NextMonth
        '
        Me.CustomButton_NextMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_NextMonth.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_NextMonth.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_NextMonth.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_NextMonth.Location = New System.Drawing.Point(126, 172)
        Me.CustomButton_NextMonth.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_NextMonth.MouseHoverOnColor = System.Drawing.SystemColors.ControlDark
        Me.CustomButton_NextMonth.Name = "CustomButton_NextMonth"
        Me.CustomButton_NextMonth.Size = New System.Drawing.Size(28, 22)
        Me.CustomButton_NextMonth.TabIndex = 0
        Me.CustomButton_NextMonth.Text = ">"
        AddHandler Me.CustomButton_NextMonth.Click, AddressOf Me.CustomButton_NextMonth_Click
        '
        'CustomButton_PrevYear
        '
        Me.CustomButton_PrevYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_PrevYear.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_PrevYear.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_PrevYear.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_PrevYear.Location = New System.Drawing.Point(4, 172)
        Me.CustomButton_PrevYear.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_PrevYear.MouseHoverOnColor = System.Drawing.SystemColors.ControlDark
        Me.CustomButton_PrevYear.Name = "CustomButton_PrevYear"
        Me.CustomButton_PrevYear.Size = New System.Drawing.Size(28, 22)
        Me.CustomButton_PrevYear.TabIndex = 0
        Me.CustomButton_PrevYear.Text = "<<"
        AddHandler Me.CustomButton_PrevYear.Click, AddressOf Me.CustomButton_PrevYear_Click
        '
        'CustomButton_PrevMonth
        '
        Me.CustomButton_PrevMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_PrevMonth.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_PrevMonth.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_PrevMonth.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_PrevMonth.Location = New System.Drawing.Point(34, 172)
        Me.CustomButton_PrevMonth.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_PrevMonth.MouseHoverOnColor = System.Drawing.SystemColors.ControlDark
        Me.CustomButton_PrevMonth.Name = "CustomButton_PrevMonth"
        Me.CustomButton_PrevMonth.Size = New System.Drawing.Size(28, 22)
        Me.CustomButton_PrevMonth.TabIndex = 0
        Me.CustomButton_PrevMonth.Text = "<"
        AddHandler Me.CustomButton_PrevMonth.Click, AddressOf Me.CustomButton_PrevMonth_Click
        '
        'CustomButton_Today
        '
        Me.CustomButton_Today.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CustomButton_Today.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.CustomButton_Today.ForcusedRectBackColor = System.Drawing.Color.Transparent
        Me.CustomButton_Today.ForcusedRectColor = System.Drawing.Color.Red
        Me.CustomButton_Today.Location = New System.Drawing.Point(64, 172)
        Me.CustomButton_Today.MouseHoverOffColor = System.Drawing.SystemColors.Control
        Me.CustomButton_Today.MouseHoverOnColor = System.Drawing.SystemColors.ControlDark
        Me.CustomButton_Today.Name = "CustomButton_Today"
        Me.CustomButton_Today.Size = New System.Drawing.Size(60, 22)
        Me.CustomButton_Today.TabIndex = 0
        Me.CustomButton_Today.Text = "本日"
        AddHandler Me.CustomButton_Today.Click, AddressOf Me.CustomButton_Today_Click
        '
        'customLabel_Today
        '
        Me.customLabel_Today.Font = New System.Drawing.Font("ＦＡ ゴシック", 9.0!)
        Me.customLabel_Today.ForcusedRect = False
        Me.customLabel_Today.ForcusedRectColor = System.Drawing.Color.Red
        Me.customLabel_Today.LabelType = CustomLabel.enumLabelType.Caption
        Me.customLabel_Today.Location = New System.Drawing.Point(4, 154)
        Me.customLabel_Today.Name = "customLabel_Today"
        Me.customLabel_Today.Size = New System.Drawing.Size(180, 16)
        Me.customLabel_Today.TabIndex = 57
        Me.customLabel_Today.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CustomCalenderMini
        '
        Me.Controls.Add(Me.customLabel_Today)
        Me.Controls.Add(Me.CustomLabel_Day00)
        Me.Controls.Add(Me.CustomLabel_Day01)
        Me.Controls.Add(Me.CustomLabel_Day02)
        Me.Controls.Add(Me.CustomLabel_Day03)
        Me.Controls.Add(Me.CustomLabel_Day04)
        Me.Controls.Add(Me.CustomLabel_Day05)
        Me.Controls.Add(Me.CustomLabel_Day06)
        Me.Controls.Add(Me.CustomLabel_Day10)
        Me.Controls.Add(Me.CustomLabel_Day11)
        Me.Controls.Add(Me.CustomLabel_Day12)
        Me.Controls.Add(Me.CustomLabel_Day13)
        Me.Controls.Add(Me.CustomLabel_Day14)
        Me.Controls.Add(Me.CustomLabel_Day15)
        Me.Controls.Add(Me.CustomLabel_Day16)
        Me.Controls.Add(Me.CustomLabel_Day20)
        Me.Controls.Add(Me.CustomLabel_Day21)
        Me.Controls.Add(Me.CustomLabel_Day22)
        Me.Controls.Add(Me.CustomLabel_Day23)
        Me.Controls.Add(Me.CustomLabel_Day24)
        Me.Controls.Add(Me.CustomLabel_Day25)
        Me.Controls.Add(Me.CustomLabel_Day26)
        Me.Controls.Add(Me.CustomLabel_Day30)
        Me.Controls.Add(Me.CustomLabel_Day31)
        Me.Controls.Add(Me.CustomLabel_Day32)
        Me.Controls.Add(Me.CustomLabel_Day33)
        Me.Controls.Add(Me.CustomLabel_Day34)
        Me.Controls.Add(Me.CustomLabel_Day35)
        Me.Controls.Add(Me.CustomLabel_Day36)
        Me.Controls.Add(Me.CustomLabel_Day40)
        Me.Controls.Add(Me.CustomLabel_Day41)
        Me.Controls.Add(Me.CustomLabel_Day42)
        Me.Controls.Add(Me.CustomLabel_Day43)
        Me.Controls.Add(Me.CustomLabel_Day44)
        Me.Controls.Add(Me.CustomLabel_Day45)
        Me.Controls.Add(Me.CustomLabel_Day46)
        Me.Controls.Add(Me.CustomLabel_Day50)
        Me.Controls.Add(Me.CustomLabel_Day51)
        Me.Controls.Add(Me.CustomLabel_Day52)
        Me.Controls.Add(Me.CustomLabel_Day53)
        Me.Controls.Add(Me.CustomLabel_Day54)
        Me.Controls.Add(Me.CustomLabel_Day55)
        Me.Controls.Add(Me.CustomLabel_Day56)
        Me.Controls.Add(Me.CustomLabel_WDay0)
        Me.Controls.Add(Me.CustomLabel_WDay1)
        Me.Controls.Add(Me.CustomLabel_WDay2)
        Me.Controls.Add(Me.CustomLabel_WDay3)
        Me.Controls.Add(Me.CustomLabel_WDay4)
        Me.Controls.Add(Me.CustomLabel_WDay5)
        Me.Controls.Add(Me.CustomLabel_WDay6)
        Me.Controls.Add(Me.CustomLabel_Title)
        Me.Controls.Add(Me.CustomButton_NextYear)
        Me.Controls.Add(Me.CustomButton_NextMonth)
        Me.Controls.Add(Me.CustomButton_PrevYear)
        Me.Controls.Add(Me.CustomButton_PrevMonth)
        Me.Controls.Add(Me.CustomButton_Today)
        Me.Name = "CustomCalenderMini"
        Me.Size = New System.Drawing.Size(188, 198)
        Me.ResumeLayout(False)

    End Sub

End Class
