' Stand-in for AxAcroPDFLib.AxAcroPDF, the Adobe Reader ActiveX control that shows a PDF inside a
' form. A viewer: a plain control that shows the name of the file it was given (no PDF rendering).
Namespace AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits System.Windows.Forms.UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _label As New System.Windows.Forms.Label()

        Public Sub New()
            _label.Dock = System.Windows.Forms.DockStyle.Fill
            _label.TextAlign = ContentAlignment.MiddleCenter
            _label.Name = "FileName"
            BackColor = Color.Gainsboro
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Controls.Add(_label)
        End Sub

        ''' <summary>The ActiveX state from the form's resources; the stand-in keeps but doesn't use it.</summary>
        Public Property OcxState As System.Windows.Forms.AxHost.State

        ''' <summary>The file last loaded ("" if none).</summary>
        Public ReadOnly Property FileName As String = ""

        ''' <summary>Shows the file's name; False (as Acrobat) when the file isn't there.</summary>
        Public Function LoadFile(ByVal fileName As String) As Boolean
            _FileName = If(fileName, "")
            Dim ok = fileName <> "" AndAlso System.IO.File.Exists(fileName)
            Dim n = _FileName
            Dim cut = Math.Max(n.LastIndexOf("\"c), n.LastIndexOf("/"c))
            If cut >= 0 Then n = n.Substring(cut + 1)
            _label.Text = If(ok, n, n & " (no encontrado)")
            Return ok
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
