<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrKalender
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDay35 = New System.Windows.Forms.Label()
        Me.lblDay34 = New System.Windows.Forms.Label()
        Me.lblDay33 = New System.Windows.Forms.Label()
        Me.lblDay32 = New System.Windows.Forms.Label()
        Me.lblDay31 = New System.Windows.Forms.Label()
        Me.lblDay30 = New System.Windows.Forms.Label()
        Me.lblDay29 = New System.Windows.Forms.Label()
        Me.lblDay28 = New System.Windows.Forms.Label()
        Me.lblDay27 = New System.Windows.Forms.Label()
        Me.lblDay26 = New System.Windows.Forms.Label()
        Me.lblDay25 = New System.Windows.Forms.Label()
        Me.lblDay24 = New System.Windows.Forms.Label()
        Me.lblDay23 = New System.Windows.Forms.Label()
        Me.lblDay22 = New System.Windows.Forms.Label()
        Me.lblDay21 = New System.Windows.Forms.Label()
        Me.lblDay20 = New System.Windows.Forms.Label()
        Me.lblDay19 = New System.Windows.Forms.Label()
        Me.lblDay18 = New System.Windows.Forms.Label()
        Me.lblDay17 = New System.Windows.Forms.Label()
        Me.lblDay16 = New System.Windows.Forms.Label()
        Me.lblDay15 = New System.Windows.Forms.Label()
        Me.lblDay14 = New System.Windows.Forms.Label()
        Me.lblDay13 = New System.Windows.Forms.Label()
        Me.lblDay12 = New System.Windows.Forms.Label()
        Me.lblDay11 = New System.Windows.Forms.Label()
        Me.lblDay10 = New System.Windows.Forms.Label()
        Me.lblDay9 = New System.Windows.Forms.Label()
        Me.lblDay8 = New System.Windows.Forms.Label()
        Me.lblDay7 = New System.Windows.Forms.Label()
        Me.lblDay6 = New System.Windows.Forms.Label()
        Me.lblDay5 = New System.Windows.Forms.Label()
        Me.lblDay4 = New System.Windows.Forms.Label()
        Me.lblDay3 = New System.Windows.Forms.Label()
        Me.lblDay2 = New System.Windows.Forms.Label()
        Me.lblDay1 = New System.Windows.Forms.Label()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.lblNextMonth = New System.Windows.Forms.Label()
        Me.lblPrevMonth = New System.Windows.Forms.Label()
        Me.lblSaturday = New System.Windows.Forms.Label()
        Me.lblFriday = New System.Windows.Forms.Label()
        Me.lblThursday = New System.Windows.Forms.Label()
        Me.lblWednesday = New System.Windows.Forms.Label()
        Me.lblTusday = New System.Windows.Forms.Label()
        Me.lblMonday = New System.Windows.Forms.Label()
        Me.lblSunday = New System.Windows.Forms.Label()
        Me.cmdToday = New System.Windows.Forms.Button()
        Me.lblDay42 = New System.Windows.Forms.Label()
        Me.lblDay41 = New System.Windows.Forms.Label()
        Me.lblDay40 = New System.Windows.Forms.Label()
        Me.lblDay39 = New System.Windows.Forms.Label()
        Me.lblDay38 = New System.Windows.Forms.Label()
        Me.lblDay37 = New System.Windows.Forms.Label()
        Me.lblDay36 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblDay35
        '
        Me.lblDay35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay35.Location = New System.Drawing.Point(173, 146)
        Me.lblDay35.Name = "lblDay35"
        Me.lblDay35.Size = New System.Drawing.Size(24, 15)
        Me.lblDay35.TabIndex = 91
        Me.lblDay35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay34
        '
        Me.lblDay34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay34.Location = New System.Drawing.Point(145, 146)
        Me.lblDay34.Name = "lblDay34"
        Me.lblDay34.Size = New System.Drawing.Size(24, 15)
        Me.lblDay34.TabIndex = 90
        Me.lblDay34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay33
        '
        Me.lblDay33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay33.Location = New System.Drawing.Point(117, 146)
        Me.lblDay33.Name = "lblDay33"
        Me.lblDay33.Size = New System.Drawing.Size(24, 15)
        Me.lblDay33.TabIndex = 89
        Me.lblDay33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay32
        '
        Me.lblDay32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay32.Location = New System.Drawing.Point(89, 146)
        Me.lblDay32.Name = "lblDay32"
        Me.lblDay32.Size = New System.Drawing.Size(24, 15)
        Me.lblDay32.TabIndex = 88
        Me.lblDay32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay31
        '
        Me.lblDay31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay31.Location = New System.Drawing.Point(61, 146)
        Me.lblDay31.Name = "lblDay31"
        Me.lblDay31.Size = New System.Drawing.Size(24, 15)
        Me.lblDay31.TabIndex = 87
        Me.lblDay31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay30
        '
        Me.lblDay30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay30.Location = New System.Drawing.Point(33, 146)
        Me.lblDay30.Name = "lblDay30"
        Me.lblDay30.Size = New System.Drawing.Size(24, 15)
        Me.lblDay30.TabIndex = 86
        Me.lblDay30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay29
        '
        Me.lblDay29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay29.Location = New System.Drawing.Point(5, 146)
        Me.lblDay29.Name = "lblDay29"
        Me.lblDay29.Size = New System.Drawing.Size(24, 15)
        Me.lblDay29.TabIndex = 85
        Me.lblDay29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay28
        '
        Me.lblDay28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay28.Location = New System.Drawing.Point(173, 128)
        Me.lblDay28.Name = "lblDay28"
        Me.lblDay28.Size = New System.Drawing.Size(24, 15)
        Me.lblDay28.TabIndex = 84
        Me.lblDay28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay27
        '
        Me.lblDay27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay27.Location = New System.Drawing.Point(145, 128)
        Me.lblDay27.Name = "lblDay27"
        Me.lblDay27.Size = New System.Drawing.Size(24, 15)
        Me.lblDay27.TabIndex = 83
        Me.lblDay27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay26
        '
        Me.lblDay26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay26.Location = New System.Drawing.Point(117, 128)
        Me.lblDay26.Name = "lblDay26"
        Me.lblDay26.Size = New System.Drawing.Size(24, 15)
        Me.lblDay26.TabIndex = 82
        Me.lblDay26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay25
        '
        Me.lblDay25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay25.Location = New System.Drawing.Point(89, 128)
        Me.lblDay25.Name = "lblDay25"
        Me.lblDay25.Size = New System.Drawing.Size(24, 15)
        Me.lblDay25.TabIndex = 81
        Me.lblDay25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay24
        '
        Me.lblDay24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay24.Location = New System.Drawing.Point(61, 128)
        Me.lblDay24.Name = "lblDay24"
        Me.lblDay24.Size = New System.Drawing.Size(24, 15)
        Me.lblDay24.TabIndex = 80
        Me.lblDay24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay23
        '
        Me.lblDay23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay23.Location = New System.Drawing.Point(33, 128)
        Me.lblDay23.Name = "lblDay23"
        Me.lblDay23.Size = New System.Drawing.Size(24, 15)
        Me.lblDay23.TabIndex = 79
        Me.lblDay23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay22
        '
        Me.lblDay22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay22.Location = New System.Drawing.Point(5, 128)
        Me.lblDay22.Name = "lblDay22"
        Me.lblDay22.Size = New System.Drawing.Size(24, 15)
        Me.lblDay22.TabIndex = 78
        Me.lblDay22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay21
        '
        Me.lblDay21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay21.Location = New System.Drawing.Point(173, 110)
        Me.lblDay21.Name = "lblDay21"
        Me.lblDay21.Size = New System.Drawing.Size(24, 15)
        Me.lblDay21.TabIndex = 77
        Me.lblDay21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay20
        '
        Me.lblDay20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay20.Location = New System.Drawing.Point(145, 110)
        Me.lblDay20.Name = "lblDay20"
        Me.lblDay20.Size = New System.Drawing.Size(24, 15)
        Me.lblDay20.TabIndex = 76
        Me.lblDay20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay19
        '
        Me.lblDay19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay19.Location = New System.Drawing.Point(117, 110)
        Me.lblDay19.Name = "lblDay19"
        Me.lblDay19.Size = New System.Drawing.Size(24, 15)
        Me.lblDay19.TabIndex = 75
        Me.lblDay19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay18
        '
        Me.lblDay18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay18.Location = New System.Drawing.Point(89, 110)
        Me.lblDay18.Name = "lblDay18"
        Me.lblDay18.Size = New System.Drawing.Size(24, 15)
        Me.lblDay18.TabIndex = 74
        Me.lblDay18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay17
        '
        Me.lblDay17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay17.Location = New System.Drawing.Point(61, 110)
        Me.lblDay17.Name = "lblDay17"
        Me.lblDay17.Size = New System.Drawing.Size(24, 15)
        Me.lblDay17.TabIndex = 73
        Me.lblDay17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay16
        '
        Me.lblDay16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay16.Location = New System.Drawing.Point(33, 110)
        Me.lblDay16.Name = "lblDay16"
        Me.lblDay16.Size = New System.Drawing.Size(24, 15)
        Me.lblDay16.TabIndex = 72
        Me.lblDay16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay15
        '
        Me.lblDay15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay15.Location = New System.Drawing.Point(5, 110)
        Me.lblDay15.Name = "lblDay15"
        Me.lblDay15.Size = New System.Drawing.Size(24, 15)
        Me.lblDay15.TabIndex = 71
        Me.lblDay15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay14
        '
        Me.lblDay14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay14.Location = New System.Drawing.Point(173, 92)
        Me.lblDay14.Name = "lblDay14"
        Me.lblDay14.Size = New System.Drawing.Size(24, 15)
        Me.lblDay14.TabIndex = 70
        Me.lblDay14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay13
        '
        Me.lblDay13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay13.Location = New System.Drawing.Point(145, 92)
        Me.lblDay13.Name = "lblDay13"
        Me.lblDay13.Size = New System.Drawing.Size(24, 15)
        Me.lblDay13.TabIndex = 69
        Me.lblDay13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay12
        '
        Me.lblDay12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay12.Location = New System.Drawing.Point(117, 92)
        Me.lblDay12.Name = "lblDay12"
        Me.lblDay12.Size = New System.Drawing.Size(24, 15)
        Me.lblDay12.TabIndex = 68
        Me.lblDay12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay11
        '
        Me.lblDay11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay11.Location = New System.Drawing.Point(89, 92)
        Me.lblDay11.Name = "lblDay11"
        Me.lblDay11.Size = New System.Drawing.Size(24, 15)
        Me.lblDay11.TabIndex = 67
        Me.lblDay11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay10
        '
        Me.lblDay10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay10.Location = New System.Drawing.Point(61, 92)
        Me.lblDay10.Name = "lblDay10"
        Me.lblDay10.Size = New System.Drawing.Size(24, 15)
        Me.lblDay10.TabIndex = 66
        Me.lblDay10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay9
        '
        Me.lblDay9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay9.Location = New System.Drawing.Point(33, 92)
        Me.lblDay9.Name = "lblDay9"
        Me.lblDay9.Size = New System.Drawing.Size(24, 15)
        Me.lblDay9.TabIndex = 65
        Me.lblDay9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay8
        '
        Me.lblDay8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay8.Location = New System.Drawing.Point(5, 92)
        Me.lblDay8.Name = "lblDay8"
        Me.lblDay8.Size = New System.Drawing.Size(24, 15)
        Me.lblDay8.TabIndex = 64
        Me.lblDay8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay7
        '
        Me.lblDay7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay7.Location = New System.Drawing.Point(173, 74)
        Me.lblDay7.Name = "lblDay7"
        Me.lblDay7.Size = New System.Drawing.Size(24, 15)
        Me.lblDay7.TabIndex = 63
        Me.lblDay7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay6
        '
        Me.lblDay6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay6.Location = New System.Drawing.Point(145, 74)
        Me.lblDay6.Name = "lblDay6"
        Me.lblDay6.Size = New System.Drawing.Size(24, 15)
        Me.lblDay6.TabIndex = 62
        Me.lblDay6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay5
        '
        Me.lblDay5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay5.Location = New System.Drawing.Point(117, 74)
        Me.lblDay5.Name = "lblDay5"
        Me.lblDay5.Size = New System.Drawing.Size(24, 15)
        Me.lblDay5.TabIndex = 61
        Me.lblDay5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay4
        '
        Me.lblDay4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay4.Location = New System.Drawing.Point(89, 74)
        Me.lblDay4.Name = "lblDay4"
        Me.lblDay4.Size = New System.Drawing.Size(24, 15)
        Me.lblDay4.TabIndex = 60
        Me.lblDay4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay3
        '
        Me.lblDay3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay3.Location = New System.Drawing.Point(61, 74)
        Me.lblDay3.Name = "lblDay3"
        Me.lblDay3.Size = New System.Drawing.Size(24, 15)
        Me.lblDay3.TabIndex = 59
        Me.lblDay3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay2
        '
        Me.lblDay2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay2.Location = New System.Drawing.Point(33, 74)
        Me.lblDay2.Name = "lblDay2"
        Me.lblDay2.Size = New System.Drawing.Size(24, 15)
        Me.lblDay2.TabIndex = 58
        Me.lblDay2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay1
        '
        Me.lblDay1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay1.Location = New System.Drawing.Point(5, 74)
        Me.lblDay1.Name = "lblDay1"
        Me.lblDay1.Size = New System.Drawing.Size(24, 15)
        Me.lblDay1.TabIndex = 57
        Me.lblDay1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMonth
        '
        Me.lblMonth.AutoSize = True
        Me.lblMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonth.Location = New System.Drawing.Point(81, 32)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(42, 13)
        Me.lblMonth.TabIndex = 56
        Me.lblMonth.Text = "Month"
        '
        'lblNextMonth
        '
        Me.lblNextMonth.AutoSize = True
        Me.lblNextMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextMonth.Location = New System.Drawing.Point(172, 32)
        Me.lblNextMonth.Name = "lblNextMonth"
        Me.lblNextMonth.Size = New System.Drawing.Size(25, 13)
        Me.lblNextMonth.TabIndex = 55
        Me.lblNextMonth.Text = "->>"
        '
        'lblPrevMonth
        '
        Me.lblPrevMonth.AutoSize = True
        Me.lblPrevMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrevMonth.Location = New System.Drawing.Point(5, 32)
        Me.lblPrevMonth.Name = "lblPrevMonth"
        Me.lblPrevMonth.Size = New System.Drawing.Size(25, 13)
        Me.lblPrevMonth.TabIndex = 54
        Me.lblPrevMonth.Text = "<<-"
        '
        'lblSaturday
        '
        Me.lblSaturday.AutoSize = True
        Me.lblSaturday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaturday.Location = New System.Drawing.Point(173, 54)
        Me.lblSaturday.Name = "lblSaturday"
        Me.lblSaturday.Size = New System.Drawing.Size(22, 13)
        Me.lblSaturday.TabIndex = 53
        Me.lblSaturday.Text = "Sa"
        '
        'lblFriday
        '
        Me.lblFriday.AutoSize = True
        Me.lblFriday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFriday.Location = New System.Drawing.Point(145, 54)
        Me.lblFriday.Name = "lblFriday"
        Me.lblFriday.Size = New System.Drawing.Size(18, 13)
        Me.lblFriday.TabIndex = 52
        Me.lblFriday.Text = "Fr"
        '
        'lblThursday
        '
        Me.lblThursday.AutoSize = True
        Me.lblThursday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThursday.Location = New System.Drawing.Point(117, 54)
        Me.lblThursday.Name = "lblThursday"
        Me.lblThursday.Size = New System.Drawing.Size(22, 13)
        Me.lblThursday.TabIndex = 51
        Me.lblThursday.Text = "Th"
        '
        'lblWednesday
        '
        Me.lblWednesday.AutoSize = True
        Me.lblWednesday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWednesday.Location = New System.Drawing.Point(89, 54)
        Me.lblWednesday.Name = "lblWednesday"
        Me.lblWednesday.Size = New System.Drawing.Size(26, 13)
        Me.lblWednesday.TabIndex = 50
        Me.lblWednesday.Text = "We"
        '
        'lblTusday
        '
        Me.lblTusday.AutoSize = True
        Me.lblTusday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTusday.Location = New System.Drawing.Point(61, 54)
        Me.lblTusday.Name = "lblTusday"
        Me.lblTusday.Size = New System.Drawing.Size(22, 13)
        Me.lblTusday.TabIndex = 49
        Me.lblTusday.Text = "Tu"
        '
        'lblMonday
        '
        Me.lblMonday.AutoSize = True
        Me.lblMonday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonday.Location = New System.Drawing.Point(33, 54)
        Me.lblMonday.Name = "lblMonday"
        Me.lblMonday.Size = New System.Drawing.Size(24, 13)
        Me.lblMonday.TabIndex = 48
        Me.lblMonday.Text = "Mo"
        '
        'lblSunday
        '
        Me.lblSunday.AutoSize = True
        Me.lblSunday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSunday.ForeColor = System.Drawing.Color.Red
        Me.lblSunday.Location = New System.Drawing.Point(5, 54)
        Me.lblSunday.Name = "lblSunday"
        Me.lblSunday.Size = New System.Drawing.Size(22, 13)
        Me.lblSunday.TabIndex = 47
        Me.lblSunday.Text = "Su"
        '
        'cmdToday
        '
        Me.cmdToday.Location = New System.Drawing.Point(54, 3)
        Me.cmdToday.Name = "cmdToday"
        Me.cmdToday.Size = New System.Drawing.Size(99, 22)
        Me.cmdToday.TabIndex = 46
        Me.cmdToday.Text = "Go to Today"
        Me.cmdToday.UseVisualStyleBackColor = True
        '
        'lblDay42
        '
        Me.lblDay42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay42.Location = New System.Drawing.Point(173, 163)
        Me.lblDay42.Name = "lblDay42"
        Me.lblDay42.Size = New System.Drawing.Size(24, 15)
        Me.lblDay42.TabIndex = 98
        Me.lblDay42.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay41
        '
        Me.lblDay41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay41.Location = New System.Drawing.Point(145, 163)
        Me.lblDay41.Name = "lblDay41"
        Me.lblDay41.Size = New System.Drawing.Size(24, 15)
        Me.lblDay41.TabIndex = 97
        Me.lblDay41.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay40
        '
        Me.lblDay40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay40.Location = New System.Drawing.Point(117, 163)
        Me.lblDay40.Name = "lblDay40"
        Me.lblDay40.Size = New System.Drawing.Size(24, 15)
        Me.lblDay40.TabIndex = 96
        Me.lblDay40.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay39
        '
        Me.lblDay39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay39.Location = New System.Drawing.Point(89, 163)
        Me.lblDay39.Name = "lblDay39"
        Me.lblDay39.Size = New System.Drawing.Size(24, 15)
        Me.lblDay39.TabIndex = 95
        Me.lblDay39.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay38
        '
        Me.lblDay38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay38.Location = New System.Drawing.Point(61, 163)
        Me.lblDay38.Name = "lblDay38"
        Me.lblDay38.Size = New System.Drawing.Size(24, 15)
        Me.lblDay38.TabIndex = 94
        Me.lblDay38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay37
        '
        Me.lblDay37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay37.Location = New System.Drawing.Point(33, 163)
        Me.lblDay37.Name = "lblDay37"
        Me.lblDay37.Size = New System.Drawing.Size(24, 15)
        Me.lblDay37.TabIndex = 93
        Me.lblDay37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDay36
        '
        Me.lblDay36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDay36.Location = New System.Drawing.Point(5, 163)
        Me.lblDay36.Name = "lblDay36"
        Me.lblDay36.Size = New System.Drawing.Size(24, 15)
        Me.lblDay36.TabIndex = 92
        Me.lblDay36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'usrKalender
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lblDay42)
        Me.Controls.Add(Me.lblDay41)
        Me.Controls.Add(Me.lblDay40)
        Me.Controls.Add(Me.lblDay39)
        Me.Controls.Add(Me.lblDay38)
        Me.Controls.Add(Me.lblDay37)
        Me.Controls.Add(Me.lblDay36)
        Me.Controls.Add(Me.lblDay35)
        Me.Controls.Add(Me.lblDay34)
        Me.Controls.Add(Me.lblDay33)
        Me.Controls.Add(Me.lblDay32)
        Me.Controls.Add(Me.lblDay31)
        Me.Controls.Add(Me.lblDay30)
        Me.Controls.Add(Me.lblDay29)
        Me.Controls.Add(Me.lblDay28)
        Me.Controls.Add(Me.lblDay27)
        Me.Controls.Add(Me.lblDay26)
        Me.Controls.Add(Me.lblDay25)
        Me.Controls.Add(Me.lblDay24)
        Me.Controls.Add(Me.lblDay23)
        Me.Controls.Add(Me.lblDay22)
        Me.Controls.Add(Me.lblDay21)
        Me.Controls.Add(Me.lblDay20)
        Me.Controls.Add(Me.lblDay19)
        Me.Controls.Add(Me.lblDay18)
        Me.Controls.Add(Me.lblDay17)
        Me.Controls.Add(Me.lblDay16)
        Me.Controls.Add(Me.lblDay15)
        Me.Controls.Add(Me.lblDay14)
        Me.Controls.Add(Me.lblDay13)
        Me.Controls.Add(Me.lblDay12)
        Me.Controls.Add(Me.lblDay11)
        Me.Controls.Add(Me.lblDay10)
        Me.Controls.Add(Me.lblDay9)
        Me.Controls.Add(Me.lblDay8)
        Me.Controls.Add(Me.lblDay7)
        Me.Controls.Add(Me.lblDay6)
        Me.Controls.Add(Me.lblDay5)
        Me.Controls.Add(Me.lblDay4)
        Me.Controls.Add(Me.lblDay3)
        Me.Controls.Add(Me.lblDay2)
        Me.Controls.Add(Me.lblDay1)
        Me.Controls.Add(Me.lblMonth)
        Me.Controls.Add(Me.lblNextMonth)
        Me.Controls.Add(Me.lblPrevMonth)
        Me.Controls.Add(Me.lblSaturday)
        Me.Controls.Add(Me.lblFriday)
        Me.Controls.Add(Me.lblThursday)
        Me.Controls.Add(Me.lblWednesday)
        Me.Controls.Add(Me.lblTusday)
        Me.Controls.Add(Me.lblMonday)
        Me.Controls.Add(Me.lblSunday)
        Me.Controls.Add(Me.cmdToday)
        Me.Name = "usrKalender"
        Me.Size = New System.Drawing.Size(202, 183)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDay35 As System.Windows.Forms.Label
    Friend WithEvents lblDay34 As System.Windows.Forms.Label
    Friend WithEvents lblDay33 As System.Windows.Forms.Label
    Friend WithEvents lblDay32 As System.Windows.Forms.Label
    Friend WithEvents lblDay31 As System.Windows.Forms.Label
    Friend WithEvents lblDay30 As System.Windows.Forms.Label
    Friend WithEvents lblDay29 As System.Windows.Forms.Label
    Friend WithEvents lblDay28 As System.Windows.Forms.Label
    Friend WithEvents lblDay27 As System.Windows.Forms.Label
    Friend WithEvents lblDay26 As System.Windows.Forms.Label
    Friend WithEvents lblDay25 As System.Windows.Forms.Label
    Friend WithEvents lblDay24 As System.Windows.Forms.Label
    Friend WithEvents lblDay23 As System.Windows.Forms.Label
    Friend WithEvents lblDay22 As System.Windows.Forms.Label
    Friend WithEvents lblDay21 As System.Windows.Forms.Label
    Friend WithEvents lblDay20 As System.Windows.Forms.Label
    Friend WithEvents lblDay19 As System.Windows.Forms.Label
    Friend WithEvents lblDay18 As System.Windows.Forms.Label
    Friend WithEvents lblDay17 As System.Windows.Forms.Label
    Friend WithEvents lblDay16 As System.Windows.Forms.Label
    Friend WithEvents lblDay15 As System.Windows.Forms.Label
    Friend WithEvents lblDay14 As System.Windows.Forms.Label
    Friend WithEvents lblDay13 As System.Windows.Forms.Label
    Friend WithEvents lblDay12 As System.Windows.Forms.Label
    Friend WithEvents lblDay11 As System.Windows.Forms.Label
    Friend WithEvents lblDay10 As System.Windows.Forms.Label
    Friend WithEvents lblDay9 As System.Windows.Forms.Label
    Friend WithEvents lblDay8 As System.Windows.Forms.Label
    Friend WithEvents lblDay7 As System.Windows.Forms.Label
    Friend WithEvents lblDay6 As System.Windows.Forms.Label
    Friend WithEvents lblDay5 As System.Windows.Forms.Label
    Friend WithEvents lblDay4 As System.Windows.Forms.Label
    Friend WithEvents lblDay3 As System.Windows.Forms.Label
    Friend WithEvents lblDay2 As System.Windows.Forms.Label
    Friend WithEvents lblDay1 As System.Windows.Forms.Label
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents lblNextMonth As System.Windows.Forms.Label
    Friend WithEvents lblPrevMonth As System.Windows.Forms.Label
    Friend WithEvents lblSaturday As System.Windows.Forms.Label
    Friend WithEvents lblFriday As System.Windows.Forms.Label
    Friend WithEvents lblThursday As System.Windows.Forms.Label
    Friend WithEvents lblWednesday As System.Windows.Forms.Label
    Friend WithEvents lblTusday As System.Windows.Forms.Label
    Friend WithEvents lblMonday As System.Windows.Forms.Label
    Friend WithEvents lblSunday As System.Windows.Forms.Label
    Friend WithEvents cmdToday As System.Windows.Forms.Button
    Friend WithEvents lblDay42 As System.Windows.Forms.Label
    Friend WithEvents lblDay41 As System.Windows.Forms.Label
    Friend WithEvents lblDay40 As System.Windows.Forms.Label
    Friend WithEvents lblDay39 As System.Windows.Forms.Label
    Friend WithEvents lblDay38 As System.Windows.Forms.Label
    Friend WithEvents lblDay37 As System.Windows.Forms.Label
    Friend WithEvents lblDay36 As System.Windows.Forms.Label

End Class
