Public Class TAGNagScreen

    ''' <summary>
    ''' Below 200, Delta counts pixels the label has scrolled up; from 200, Delta counts blink
    ''' ticks, growing by 500 per tick whatever the interval.
    ''' </summary>
    Private Delta As Integer
    Private ScrollingText As String
    Private WaitTime As Integer

    ''' <summary>
    ''' Must be set before the form loads, because Load reads its Name and Version.
    ''' </summary>
    Private m_AEPApp As AEPApp
    Private m_DaysLeft As Integer
    Private m_IsFinished As Boolean
    ''' <summary>
    ''' Callers read IsFinished and IsToRegister after the form closes; only the Register button
    ''' sets IsToRegister to True.
    ''' </summary>
    Private m_IsToRegister As Boolean
    Private m_TrialRecords As Integer
    Private m_UsesLeft As Integer

    Public WriteOnly Property AEPApp() As AEPApp
        Set(ByVal Value As AEPApp)
            m_AEPApp = Value
        End Set
    End Property

    Public WriteOnly Property DaysLeft() As Integer
        Set(ByVal Value As Integer)
            m_DaysLeft = Value
        End Set
    End Property

    Public ReadOnly Property IsFinished() As Boolean
        Get
            Return m_IsFinished
        End Get
    End Property

    Public ReadOnly Property IsToRegister() As Boolean
        Get
            Return m_IsToRegister
        End Get
    End Property

    ''' <summary>
    ''' A value below 1 selects the fully functional wording; otherwise the days and the record
    ''' limit are both shown.
    ''' </summary>
    Public WriteOnly Property TrialRecords() As Integer
        Set(ByVal Value As Integer)
            m_TrialRecords = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnBuyNow.Click

        Dim buynowscreen As New TAGBuyNowScreen

        buynowscreen.TopMost = True
        buynowscreen.AEPApp = m_AEPApp

        ' The buy screen is reopened modally until it reports IsFinished, so closing it any other
        ' way just shows it again; this form stays open afterward.
        Do
            buynowscreen.ShowDialog() ' Modal, waits
            If buynowscreen.IsFinished Then
                Exit Do
            End If
        Loop

    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnRegister.Click

        ' Both flags are set before Close so the caller sees a finished choice to register.
        m_IsToRegister = True
        m_IsFinished = True
        Me.Close()

    End Sub

    Private Sub Cancel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        m_IsToRegister = False
        m_IsFinished = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds the message and starts the animation at Top 170 with Delta 0.
    ''' </summary>
    Private Sub TAGNagScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim company As New AppSource(m_AEPApp.Name)

        Text = m_AEPApp.Name & " v" & m_AEPApp.Version
        m_IsToRegister = False
        ScrollingText = company.Company & vbNewLine & "thanks you for trying" & vbNewLine & " -- " &
            m_AEPApp.Name & " --" & vbNewLine & vbNewLine
        If m_TrialRecords < 1 Then
            ScrollingText = ScrollingText & "This is a fully functional program, " & vbNewLine & _
                "and will operate normally for " & vbNewLine & m_DaysLeft.ToString & " days." & vbNewLine
        Else
            ScrollingText = ScrollingText & "This limited-version program will operate for " & vbNewLine & _
                m_DaysLeft.ToString & " days " & vbNewLine & "on no more than" & vbNewLine & _
                m_TrialRecords.ToString & " records" & vbNewLine & "until registered." & vbNewLine
        End If
        lblScrollingText.Text = ScrollingText
        lblScrollingText.Top = 170
        lblScrollingText.Visible = True

        Delta = 0
        ' The timer starts only once the message and position are set.
        tmrScrollingText.Enabled = True

    End Sub

    Private Sub tmrScrollingText_Tick(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles tmrScrollingText.Tick

        If Delta < 200 Then
            tmrScrollingText.Interval = 50
            ' Each tick sets Top to 170 - Delta. The check runs before the move, so Top reaches 32
            ' when Delta is 138, and the next tick switches to blinking.
            If lblScrollingText.Top > 32 Then
                lblScrollingText.Top = 170 - Delta
                Delta = Delta + 1
            Else
                Delta = 200
            End If
        Else
            ' Blinking starts from Delta 200 and alternates 500 ms hidden with 2000 ms shown.
            If lblScrollingText.Visible = True Then
                lblScrollingText.Visible = False
                lblScrollingText.Refresh()
                tmrScrollingText.Interval = 500
            Else
                lblScrollingText.Visible = True
                lblScrollingText.Refresh()
                tmrScrollingText.Interval = 2000
            End If
            Delta = Delta + 500
            ' 200 plus ten ticks of 500 gives 5200, so after five hides and five shows the label
            ' ends visible. It then drops back to Top 170 to scroll again.
            If Delta > 5000 Then
                Delta = 0
                lblScrollingText.Top = 170
                tmrScrollingText.Interval = 50
            End If
        End If

    End Sub
End Class
