''' <summary>
''' Wraps a drawing routine with a halt flag: Initiate clears the flag, then calls runningProcess
''' directly with the caller's graphics and path, and Halt sets the flag again.
''' </summary>
Public Class offThreadVertexLine


    Private m_halt As Boolean

    Public Sub New()
        ' Starts halted until Initiate clears the flag.
        m_halt = True
    End Sub

    Public Sub Initiate(ByRef g As System.Drawing.Graphics, ByVal gp As System.Drawing.Drawing2D.GraphicsPath)
        m_halt = False
        runningProcess(g, gp)
    End Sub

    Public Sub Halt()
        m_halt = True
    End Sub

    Private Sub runningProcess(ByRef g As System.Drawing.Graphics, ByVal gp As System.Drawing.Drawing2D.GraphicsPath)

    End Sub

End Class
