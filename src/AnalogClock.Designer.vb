Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class AnalogClock

    Private components As IContainer = Nothing
    Private m_Timer As System.Windows.Forms.Timer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        m_Timer = New System.Windows.Forms.Timer(components)
        SuspendLayout()
        m_Timer.Interval = 1000
        m_Timer.Enabled = True
        AddHandler m_Timer.Tick, New System.EventHandler(AddressOf TimerTick)
        ResumeLayout(False)
    End Sub

End Class
