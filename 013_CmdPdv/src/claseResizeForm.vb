' Scales Windows Forms layouts between the size they were designed at and the size of the chosen
' screen. The chosen screen is the first non-primary display when mPantalla is 2 and more than one
' is attached, and the primary one otherwise. ResizeForm and ReduceForm apply opposite ratios to a
' form's bounds and to the fonts in its control tree, using the recursive ResizeControlStore,
' which reads the ratio they have just set. ResizeGrid and ResizeGridView scale grid column widths
' by screen width over mWidht.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class claseResizeForm

  ''' <summary>
  ''' Both ratios are set by the latest ResizeForm or ReduceForm call. ResizeControlStore reads
  ''' f_HeightRatio, so it is only meaningful after one of them has run.
  ''' </summary>
  Private f_HeightRatio As Single
  Private f_WidthRatio As Single
  ''' <summary>
  ''' Scratch values for loop index, count, width and screen width, shared by ResizeGrid and
  ''' ResizeGridView.
  ''' </summary>
  Private intI As Integer
  Private intC As Integer
  Private intR As Integer
  Private intW As Integer

  Public Sub ResizeForm(ByVal ObjForm As Form, ByVal DesignerWidth As Integer, ByVal DesignerHeight As Integer)
    Dim ScreenWidth As Integer
    Dim ScreenHeight As Integer
    Dim ObjCtrl As Control

    ScreenWidth = Screen.PrimaryScreen.Bounds.Width
    ScreenHeight = Screen.PrimaryScreen.Bounds.Height
    ' A value of 2 selects the first non-primary screen when one is attached; otherwise the primary one is used.
    If mPantalla = 2 AndAlso Screen.AllScreens.Length > 1 Then
      Dim primaryScreen As Screen = Screen.AllScreens.FirstOrDefault(Function(x) Not x.Primary)
      ScreenWidth = primaryScreen.Bounds.Width
      ScreenHeight = primaryScreen.Bounds.Height
    Else
      ScreenWidth = Screen.PrimaryScreen.Bounds.Width
      ScreenHeight = Screen.PrimaryScreen.Bounds.Height
    End If

    ' Example: a form designed at 1024x768 and shown on a 1920x1080 screen gets ratios 1.875 and
    ' 1.40625.
    f_WidthRatio = CSng(ScreenWidth) / CSng(DesignerWidth)
    f_HeightRatio = CSng(ScreenHeight) / CSng(DesignerHeight)

    mWidthRatio = f_WidthRatio
    mHeightRatio = f_HeightRatio
    ' Turning off automatic scaling keeps the framework from scaling again on top of the explicit
    ' Scale call.
    ObjForm.AutoScaleMode = Windows.Forms.AutoScaleMode.None
    ObjForm.Scale(New SizeF(f_WidthRatio, f_HeightRatio))

    For Each ObjCtrl In ObjForm.Controls
      If ObjCtrl.HasChildren Then
        Call ResizeControlStore(ObjCtrl)
      Else
        ' Fonts follow the height ratio only, so a 10 pt font at ratio 1.40625 becomes about 14.06
        ' pt.
        ObjCtrl.Font = New Font(ObjCtrl.Font.FontFamily, ObjCtrl.Font.Size * f_HeightRatio, ObjCtrl.Font.Style, ObjCtrl.Font.Unit, 0)
      End If
    Next

    ' The form's own font is replaced last. Every child has already been given an explicit font,
    ' so this change does not cascade to them.
    ObjForm.Font = New Font(ObjForm.Font.FontFamily, ObjForm.Font.Size * f_HeightRatio, ObjForm.Font.Style, ObjForm.Font.Unit, 0)
  End Sub

  ''' <summary>
  ''' The inverse of ResizeForm: brings a form scaled to the screen back to its designer size (bounds and
  ''' fonts by designer size over screen size), so controls built next use designer coordinates and the
  ''' ResizeForm that follows scales them all together.
  ''' </summary>
  Public Sub ReduceForm(ByVal ObjForm As Form, ByVal DesignerWidth As Integer, ByVal DesignerHeight As Integer)
    Dim ScreenWidth As Integer
    Dim ScreenHeight As Integer
    Dim ObjCtrl As Control

    If mPantalla = 2 AndAlso Screen.AllScreens.Length > 1 Then
      Dim primaryScreen As Screen = Screen.AllScreens.FirstOrDefault(Function(x) Not x.Primary)
      ScreenWidth = primaryScreen.Bounds.Width
      ScreenHeight = primaryScreen.Bounds.Height
    Else
      ScreenWidth = Screen.PrimaryScreen.Bounds.Width
      ScreenHeight = Screen.PrimaryScreen.Bounds.Height
    End If

    ' These are the reciprocals of ResizeForm's ratios, for example 1024/1920 ≈ 0.533. mWidthRatio
    ' and mHeightRatio are not updated here, so they keep the upward ratios.
    f_WidthRatio = CSng(DesignerWidth) / CSng(ScreenWidth)
    f_HeightRatio = CSng(DesignerHeight) / CSng(ScreenHeight)

    ObjForm.AutoScaleMode = Windows.Forms.AutoScaleMode.None
    ObjForm.Scale(New SizeF(f_WidthRatio, f_HeightRatio))

    For Each ObjCtrl In ObjForm.Controls
      If ObjCtrl.HasChildren Then
        Call ResizeControlStore(ObjCtrl)
      Else
        ObjCtrl.Font = New Font(ObjCtrl.Font.FontFamily, ObjCtrl.Font.Size * f_HeightRatio, ObjCtrl.Font.Style, ObjCtrl.Font.Unit, 0)
      End If
    Next

    ObjForm.Font = New Font(ObjForm.Font.FontFamily, ObjForm.Font.Size * f_HeightRatio, ObjForm.Font.Style, ObjForm.Font.Unit, 0)
  End Sub

  ''' <summary>
  ''' Walks a container depth first. It scales each leaf's font, then the container's own font, all
  ''' by f_HeightRatio. The Else branch covers a control passed in without children.
  ''' </summary>
  Private Sub ResizeControlStore(ByVal objCtl As Control)
    Dim objSubCtrl As Control
    If objCtl.HasChildren Then
      For Each objSubCtrl In objCtl.Controls
        If objSubCtrl.HasChildren Then
          ResizeControlStore(objSubCtrl)
        Else
          objSubCtrl.Font = New Font(objSubCtrl.Font.FontFamily, objSubCtrl.Font.Size * f_HeightRatio, objSubCtrl.Font.Style, objSubCtrl.Font.Unit, 0)
        End If
      Next
      objCtl.Font = New Font(objCtl.Font.FontFamily, objCtl.Font.Size * f_HeightRatio, objCtl.Font.Style, objCtl.Font.Unit, 0)
    Else
      objCtl.Font = New Font(objCtl.Font.FontFamily, objCtl.Font.Size * f_HeightRatio, objCtl.Font.Style, objCtl.Font.Unit, 0)
    End If
  End Sub
  Public Sub ResizeGrid()
    If mPantalla = 2 AndAlso Screen.AllScreens.Length > 1 Then
      Dim primaryScreen As Screen = Screen.AllScreens.FirstOrDefault(Function(x) Not x.Primary)
      intW = primaryScreen.Bounds.Width
    Else
      intW = Screen.PrimaryScreen.Bounds.Width
    End If

    Try
      ' A grid with no table style throws here, and intC = 0 then skips the loop.
      intC = mGrd.TableStyles(0).GridColumnStyles.Count
    Catch ex As Exception
      intC = 0
    End Try

    For intI = 0 To intC - 1
      intR = CType(mGrd.TableStyles(0).GridColumnStyles(intI).Width, Integer)
      ' Example: a 100-pixel column with mWidht 1024 on a 1920-wide screen gives 187.5, which is
      ' stored as 188. Widths are multiplied from their current value, so a second call scales
      ' them again.
      mGrd.TableStyles(0).GridColumnStyles(intI).Width = intR * (intW / mWidht)
    Next
  End Sub

  Public Sub ResizeGridView(ByVal mGrdView As System.Windows.Forms.DataGridView)
    If mPantalla = 2 AndAlso Screen.AllScreens.Length > 1 Then
      Dim primaryScreen As Screen = Screen.AllScreens.FirstOrDefault(Function(x) Not x.Primary)
      intW = primaryScreen.Bounds.Width
    Else
      intW = Screen.PrimaryScreen.Bounds.Width
    End If
    ' The same scaling is applied to a DataGridView. No table style is needed here, and a grid
    ' with no columns skips the loop.
    intC = mGrdView.ColumnCount
    For intI = 0 To intC - 1
      intR = CType(mGrdView.Columns(intI).Width, Integer)
      mGrdView.Columns(intI).Width = intR * (intW / mWidht)
    Next
  End Sub

End Class
