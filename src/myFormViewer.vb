' Shows text in a window that docks against one of its owner form's four edges, or floats apart
' from it. Each side can be docked full length, aligned to one end, or "free" along the edge. Each
' dock shape has a property: its getter tests exact pixel alignment with the owner, and its setter
' moves the viewer into that shape. Attach names the current shape and dispatches to those
' setters. Mouse and resize handlers snapshot the geometry when a move or resize starts and again
' when it ends; a plain move then snaps to the nearest shape within 30 pixels, while a resize
' first goes through myFormBoundaly. Owner must be set before the form loads, since every position
' is read relative to it.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class myFormViewer

    ''' <summary>
    ''' Snap tolerance in pixels. myFormAttachCheck tests with a strict less-than, so a gap of
    ''' exactly 30 does not snap while 29 does.
    ''' </summary>
    Private myDistance As Integer = 30
    ''' <summary>
    ''' Placement name that ReLocate replays. It is rewritten after every PositionX or PositionY
    ''' write and by the snap checks, so it may hold either the getter's capitalised names or the
    ''' check's lower-case ones; the Attach setter accepts both.
    ''' </summary>
    Private myAttach As String
    ''' <summary>
    ''' Start snapshot, taken by MouseDown or ResizeBegin. The MouseUp handler and myFormBoundaly
    ''' compare against it to learn which edges moved and where the viewer was docked; the Position
    ''' pair is relative to the owner.
    ''' </summary>
    Private myMoveStartWidth As Integer
    Private myMoveStartHeight As Integer
    Private myMoveStartTop As Integer
    Private myMoveStartBottom As Integer
    Private myMoveStartLeft As Integer
    Private myMoveStartRight As Integer
    Private myMoveStartPositionX As Integer
    Private myMoveStartPositionY As Integer
    ''' <summary>
    ''' End snapshot, taken by the MouseUp/ResizeEnd handler. myMoveEndPositionX and Y are also
    ''' rewritten by every PositionX/PositionY write and are the offsets that the Free and separate
    ''' placements reuse.
    ''' </summary>
    Private myMoveEndWidth As Integer
    Private myMoveEndHeight As Integer
    Private myMoveEndTop As Integer
    Private myMoveEndBottom As Integer
    Private myMoveEndLeft As Integer
    Private myMoveEndRight As Integer
    Private myMoveEndPositionX As Integer
    Private myMoveEndPositionY As Integer
    ''' <summary>
    ''' Press point in the client coordinates of whichever control was pressed; MouseMove shifts the
    ''' window by the cursor's distance from it.
    ''' </summary>
    Private mousePoint As Point

    ''' <summary>
    ''' Only the "separate" placement reads this flag; True leaves a detached viewer where it is.
    ''' </summary>
    Private _PositionAbs As Boolean = True
    ''' <summary>
    ''' Lower-case copy of the last name given to Attach, read only to choose the setter's branch.
    ''' </summary>
    Private _Attach As String = ""
    ''' <summary>
    ''' Edge flags set by the MouseUp handler for each side whose coordinate changed during a
    ''' resize; myFormBoundaly reads them to tell which border the user dragged.
    ''' </summary>
    Private _BoundalyMoveTop As Boolean = False
    Private _BoundalyMoveBottom As Boolean = False
    Private _BoundalyMoveLeft As Boolean = False
    Private _BoundalyMoveRight As Boolean = False

    ''' <summary>
    ''' Last value written to myTestPropaty, shown by its message.
    ''' </summary>
    Private TempSetGet As Display

    Public Sub New()
        InitializeComponent()
        ' MouseDown is wired here rather than by Handles. The form and the text box share one
        ' handler, so a drag can start on either surface.
        AddHandler MyBase.MouseDown, AddressOf myFormViewer_MouseDown
        AddHandler myTextBoxView.MouseDown, AddressOf myFormViewer_MouseDown
        ' An empty menu of its own keeps the text box from showing a default one on a right click.
        myTextBoxView.ContextMenu = New ContextMenu()
    End Sub

    Private Sub myFormViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' By this point Owner must be assigned, because the Attach setter reads Owner's edges and
        ' would throw on Nothing.
        myInitialize()
    End Sub

    Private Sub myInitialize()
        ' Docks on the owner's right with tops aligned, keeping the viewer's own height. For
        ' example, an owner at Left 100, Top 50, Width 400 puts the viewer at Left 500, Top 50.
        Me.Attach = "righttop"
        PositionAbs = True
        Me.Title = "myFormViewer"
        Me.Contents = "myFormViewer" & " / "
    End Sub

    ''' <summary>タイトルの取得と設定を行います。</summary>
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>テキストの取得と設定を行います。</summary>
    Public Property Contents() As String
        Get
            ' 現在表示されているテキストを取得します。
            Return myTextBoxView.Text
        End Get
        Set(ByVal value As String)
            ' テキストを上書き表示します。
            myTextBoxView.Text = value
        End Set
    End Property
    ''' <summary>テキストを最終行に追記します。</summary>
    Public WriteOnly Property ContentsPlus() As String
        Set(ByVal value As String)
            ' Appends with no separator, so a caller that wants a new line must include it in
            ' value.
            myTextBoxView.Text = myTextBoxView.Text & value
        End Set
    End Property

    ''' <summary>テキストを最上部に追加します。</summary>
    Public WriteOnly Property ContentsPlusUpper() As String
        Set(ByVal value As String)
            ' Puts value and a CRLF in front, pushing the earlier text one line down each call.
            myTextBoxView.Text = value & ControlChars.CrLf & myTextBoxView.Text
        End Set
    End Property

    ''' <summary>テキストを破棄します。</summary>
    Public WriteOnly Property Clear() As Boolean
        Set(ByVal value As Boolean)
            ' Any assigned value clears the text, False as well as True.
            myTextBoxView.Text = Nothing
        End Set
    End Property

    ''' <summary>テキストのフォントサイズを取得と設定を行います。</summary>
    Public Property FontSize() As Integer
        Get
            ' CInt rounds a half to even, so a size of 10.5 gives 10.
            Return CInt(myTextBoxView.Font.Size)
        End Get
        Set(ByVal value As Integer)
            ' This always rebuilds the font as regular Segoe UI at the given size and applies no
            ' limit. Only the wheel handler keeps sizes between 8 and 24.
            ' Mono sets a multiline text box back to the last height given to it (its designer
            ' height) when the font changes; giving it its present height keeps it filling the
            ' window.
            myTextBoxView.Height = myTextBoxView.Height
            myTextBoxView.Font = New System.Drawing.Font("Segoe UI", value, System.Drawing.FontStyle.Regular)
        End Set
    End Property

    ''' <summary>Attach設定時FormAttachCheck()を再度行います。</summary>
    Public WriteOnly Property ReLocate() As Boolean
        Set(ByVal value As Boolean)
            ' Re-applies the recorded placement; because every dock setter computes from the
            ' owner's current edges, this follows the owner after it moves. False does nothing.
            If value = True Then
                Attach = myAttach
            End If
        End Set
    End Property
    ''' <summary>Position( X , Y ) の絶対値 / 相対値 の設定を行います。</summary>
    Public Property PositionAbs() As Boolean
        Get
            ' False makes a "separate" placement move the viewer back to its last recorded offset
            ' from the owner.
            Return _PositionAbs
        End Get
        Set(ByVal value As Boolean)
            _PositionAbs = value
        End Set
    End Property

    ''' <summary>コントロールの X 座標を表します。</summary>
    Public Property PositionX() As Integer
        Get
            ' Offset of the viewer's left edge from the owner's left edge; it is negative when the
            ' viewer lies left of the owner.
            Return Me.Left - Owner.Left
        End Get
        Set(ByVal value As Integer)
            ' Moves the window, then records the offset as the end offset and refreshes myAttach
            ' from the exact getter. myAttach therefore reflects the shape after this one
            ' coordinate has changed.
            Me.Left = value + Owner.Left
            myMoveEndPositionX = value
            myAttach = Attach
        End Set
    End Property

    ''' <summary>コントロールの Y 座標を表します。</summary>
    Public Property PositionY() As Integer
        Get
            ' Vertical counterpart of PositionX, measured from the owner's top edge.
            Return Me.Top - Owner.Top
        End Get
        Set(ByVal value As Integer)
            Me.Top = value + Owner.Top
            myMoveEndPositionY = value
            myAttach = Attach
        End Set
    End Property

    ''' <summary>
    ''' Signed gap from the owner's left edge to the viewer's right edge, zero when docked left. For
    ''' example, a viewer Right of 95 against an owner Left of 100 gives -5, which is within
    ''' tolerance.
    ''' </summary>
    Private ReadOnly Property RangeLeft() As Integer
        Get
            Return Me.Right - Owner.Left
        End Get
    End Property

    ''' <summary>
    ''' Gap from the owner's right edge to the viewer's left edge; it is positive when the viewer
    ''' stands off to the right.
    ''' </summary>
    Private ReadOnly Property RangeRight() As Integer
        Get
            Return Me.Left - Owner.Right
        End Get
    End Property

    ''' <summary>
    ''' Gap from the owner's top edge to the viewer's bottom edge, zero when docked on top.
    ''' </summary>
    Private ReadOnly Property RangeTop() As Integer
        Get
            Return Me.Bottom - Owner.Top
        End Get
    End Property

    ''' <summary>
    ''' Gap from the owner's bottom edge to the viewer's top edge, zero when docked below.
    ''' </summary>
    Private ReadOnly Property RangeBottom() As Integer
        Get
            Return Me.Top - Owner.Bottom
        End Get
    End Property

    Private Property BoundalyMoveTop() As Boolean
        Get
            Return _BoundalyMoveTop
        End Get
        Set(ByVal value As Boolean)
            _BoundalyMoveTop = value
        End Set
    End Property

    Private Property BoundalyMoveBottom() As Boolean
        Get
            Return _BoundalyMoveBottom
        End Get
        Set(ByVal value As Boolean)
            _BoundalyMoveBottom = value
        End Set
    End Property

    Private Property BoundalyMoveLeft() As Boolean
        Get
            Return _BoundalyMoveLeft
        End Get
        Set(ByVal value As Boolean)
            _BoundalyMoveLeft = value
        End Set
    End Property

    Private Property BoundalyMoveRight() As Boolean
        Get
            Return _BoundalyMoveRight
        End Get
        Set(ByVal value As Boolean)
            _BoundalyMoveRight = value
        End Set
    End Property

    ''' <summary>
    ''' The members take the implicit values Right 0, Left 1, Top 2, Bottom 3, and myTestPropaty
    ''' uses those values as array indexes.
    ''' </summary>
    Enum Display
        Right
        Left
        Top
        Bottom
    End Enum

    Public Property myTestPropaty() As Display
        Get
            Dim myDisplay0 As String = Display.Right.ToString
            Dim myDisplay1 As String = Display.Left.ToString
            Dim myDisplay2 As String = Display.Top.ToString
            Dim myDisplay3 As String = Display.Bottom.ToString
            Dim myName(12) As String
            myName(0) = myDisplay0
            myName(1) = myDisplay1
            myName(2) = myDisplay2
            myName(3) = myDisplay3
            ' Only the four full-edge names match. For "RightTop", "separate" or any other name no
            ' branch assigns, so the default 0, which is Display.Right, is returned.
            Dim myTempDisplay As Display
            If Attach = "Left" Then
                myTempDisplay = Display.Left
            ElseIf Attach = "Right" Then
                myTempDisplay = Display.Right
            ElseIf Attach = "Top" Then
                myTempDisplay = Display.Top
            ElseIf Attach = "Bottom" Then
                myTempDisplay = Display.Bottom
            End If
            Return myTempDisplay
        End Get
        Set(ByVal value As Display)
            TempSetGet = value
            Dim myDisplay0 As String = Display.Right.ToString
            Dim myDisplay1 As String = Display.Left.ToString
            Dim myDisplay2 As String = Display.Top.ToString
            Dim myDisplay3 As String = Display.Bottom.ToString
            Dim myName(12) As String
            myName(0) = myDisplay0
            myName(1) = myDisplay1
            myName(2) = myDisplay2
            myName(3) = myDisplay3
            ' The setter only reports and moves nothing. It shows the numeric value and the name
            ' found by indexing myName with it; Display.Top, for example, shows 2 and "Top".
            MessageBox.Show("TempSetGet = " & TempSetGet & ControlChars.CrLf & _
                            "myName( ) = " & myName(TempSetGet) & ControlChars.CrLf & _
                            "Display0 = " & myDisplay0 & ControlChars.CrLf & _
                            "Display1 = " & myDisplay1 & ControlChars.CrLf & _
                            "Display2 = " & myDisplay2 & ControlChars.CrLf & _
                            "Display3 = " & myDisplay3)
        End Set
    End Property

    ''' <summary>AttachLeft のチェックと設定を行います。</summary>
    Public Property AttachLeft() As Boolean
        Get
            ' Exact test with no tolerance: the viewer's right edge must be on the owner's left
            ' edge, and both tops and both bottoms must line up. The four Left forms split on the
            ' top and bottom tests, so at most one of them holds at a time.
            If Me.Right = Owner.Left And Me.Top = Owner.Top And Me.Bottom = Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                ' An offset of minus the width puts the right edges together. With an owner Left
                ' of 100 and a width of 200, Left becomes -100 and Right becomes 100.
                PositionX = (0 - Me.Width)
                PositionY = 0
                ' Height is set after the position, stretching the viewer to the owner's full
                ' height with tops already aligned.
                Me.Height = Owner.Height
            End If
        End Set
    End Property

    ''' <summary>AttachLeftTop のチェックと設定を行います。</summary>
    Public Property AttachLeftTop() As Boolean
        Get
            ' The bottoms must differ, so a viewer exactly as tall as the owner and aligned at the
            ' top counts as AttachLeft instead.
            If Me.Right = Owner.Left And Me.Top = Owner.Top And Me.Bottom <> Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = (0 - Me.Width)
                PositionY = 0
            End If
        End Set
    End Property

    ''' <summary>AttachLeftBottom のチェックと設定を行います。</summary>
    Public Property AttachLeftBottom() As Boolean
        Get
            If Me.Right = Owner.Left And Me.Top <> Owner.Top And Me.Bottom = Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = (0 - Me.Width)
                ' This offset lines up the bottoms; an owner height of 300 with a viewer height of
                ' 150 gives PositionY 150.
                PositionY = Owner.Height - Me.Height
            End If
        End Set
    End Property

    ''' <summary>AttachLeftFree のチェックと設定を行います。</summary>
    Public Property AttachLeftFree() As Boolean
        Get
            ' A viewer meeting the owner only at a corner also passes this test, as well as
            ' TopFree or BottomFree. The Attach getter reports it as LeftFree because it tests the
            ' Left forms first.
            If Me.Right = Owner.Left And Me.Top <> Owner.Top And Me.Bottom <> Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = 0 - Me.Width
                ' Keeps the vertical offset from the last end snapshot or coordinate write, so the
                ' viewer slides only sideways onto the edge.
                PositionY = myMoveEndPositionY
            End If
        End Set
    End Property

    ''' <summary>AttachRight のチェックと設定を行います。</summary>
    Public Property AttachRight() As Boolean
        Get
            If Me.Left = Owner.Right And Me.Top = Owner.Top And Me.Bottom = Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                ' An offset of Owner.Width puts the viewer's left edge on the owner's right edge;
                ' an owner at Left 100 with Width 400 gives Left 500.
                PositionX = Owner.Width
                PositionY = 0
                Me.Height = Owner.Height
            End If
        End Set
    End Property

    ''' <summary>AttachRightTop のチェックと設定を行います。</summary>
    Public Property AttachRightTop() As Boolean
        Get
            If Me.Left = Owner.Right And Me.Top = Owner.Top And Me.Bottom <> Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = Owner.Width
                PositionY = 0
            End If
        End Set
    End Property

    ''' <summary>AttachRightBottom のチェックと設定を行います。</summary>
    Public Property AttachRightBottom() As Boolean
        Get
            If Me.Left = Owner.Right And Me.Top <> Owner.Top And Me.Bottom = Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = Owner.Width
                PositionY = Owner.Height - Me.Height
            End If
        End Set
    End Property

    ''' <summary>AttachRightFree のチェックと設定を行います。</summary>
    Public Property AttachRightFree() As Boolean
        Get
            If Me.Left = Owner.Right And Me.Top <> Owner.Top And Me.Bottom <> Owner.Bottom Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = Owner.Width
                ' As with LeftFree, the vertical offset is kept from the last recorded value.
                PositionY = myMoveEndPositionY
            End If
        End Set
    End Property

    ''' <summary>AttachTop のチェックと設定を行います。</summary>
    Public Property AttachTop() As Boolean
        Get
            ' Mirrors the Left group on the other axis. The viewer's bottom rests on the owner's
            ' top, and the left and right edges choose between the full, TopLeft, TopRight and
            ' TopFree forms.
            If Me.Bottom = Owner.Top And Me.Left = Owner.Left And Me.Right = Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = 0
                ' An offset of minus the height lifts the viewer until its bottom meets the
                ' owner's top.
                PositionY = 0 - Me.Height
                Me.Width = Owner.Width
            End If
        End Set
    End Property

    ''' <summary>AttachTopLeft のチェックと設定を行います。</summary>
    Public Property AttachTopLeft() As Boolean
        Get
            If Me.Bottom = Owner.Top And Me.Left = Owner.Left And Me.Right <> Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = 0
                PositionY = 0 - Me.Height
            End If
        End Set
    End Property

    ''' <summary>AttachTopRight のチェックと設定を行います。</summary>
    Public Property AttachTopRight() As Boolean
        Get
            If Me.Bottom = Owner.Top And Me.Left <> Owner.Left And Me.Right = Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                ' This lines up the right edges; an owner width of 400 and a viewer width of 200
                ' give PositionX 200.
                PositionX = Owner.Width - Me.Width
                PositionY = 0 - Me.Height
            End If
        End Set
    End Property

    ''' <summary>AttachTopFree のチェックと設定を行います。</summary>
    Public Property AttachTopFree() As Boolean
        Get
            If Me.Bottom = Owner.Top And Me.Left <> Owner.Left And Me.Right <> Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                ' Keeps the horizontal offset from the last recorded value and moves the viewer
                ' only vertically.
                PositionX = myMoveEndPositionX
                PositionY = 0 - Me.Height
            End If
        End Set
    End Property

    ''' <summary>AttachBottom のチェックと設定を行います。</summary>
    Public Property AttachBottom() As Boolean
        Get
            If Me.Top = Owner.Bottom And Me.Left = Owner.Left And Me.Right = Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = 0
                ' An offset of Owner.Height puts the viewer's top on the owner's bottom edge.
                PositionY = Owner.Height
                Me.Width = Owner.Width
            End If
        End Set
    End Property

    ''' <summary>AttachBottomLeft のチェックと設定を行います。</summary>
    Public Property AttachBottomLeft() As Boolean
        Get
            If Me.Top = Owner.Bottom And Me.Left = Owner.Left And Me.Right <> Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = 0
                PositionY = Owner.Height
            End If
        End Set
    End Property

    ''' <summary>AttachBottomRight のチェックと設定を行います。</summary>
    Public Property AttachBottomRight() As Boolean
        Get
            If Me.Top = Owner.Bottom And Me.Left <> Owner.Left And Me.Right = Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = Owner.Width - Me.Width
                PositionY = Owner.Height
            End If
        End Set
    End Property

    ''' <summary>AttachBottomFree のチェックと設定を行います。</summary>
    Public Property AttachBottomFree() As Boolean
        Get
            If Me.Top = Owner.Bottom And Me.Left <> Owner.Left And Me.Right <> Owner.Right Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                PositionX = myMoveEndPositionX
                PositionY = Owner.Height
            End If
        End Set
    End Property

    ''' <summary>AttachSeparate のチェックを行います。</summary>
    Public Property AttachSeparate() As Boolean
        Get
            ' 選択文字列以外の₀にすべてがfalseの場合にtrueを返します。
            If Not AttachRight _
        And Not AttachRightTop _
        And Not AttachRightBottom _
        And Not AttachRightFree _
        And Not AttachLeft _
        And Not AttachLeftTop _
        And Not AttachLeftBottom _
        And Not AttachLeftFree _
        And Not AttachTop _
        And Not AttachTopLeft _
        And Not AttachTopRight _
        And Not AttachTopFree _
        And Not AttachBottom _
        And Not AttachBottomLeft _
        And Not AttachBottomRight _
        And Not AttachBottomFree _
            Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            ' The assigned value is ignored. With PositionAbs False, the viewer is put back at its
            ' last recorded offsets from the owner's current position.
            If PositionAbs = True Then Exit Property
            PositionX = myMoveEndPositionX
            PositionY = myMoveEndPositionY
        End Set
    End Property

    ''' <summary>Attach 属性の設定を行います。</summary>
    Public Property Attach() As String
        Get
            ' Exact classification, tested in the order Left, Right, Top, Bottom and then
            ' separate. Names come back capitalised, such as "LeftTop", unlike the lower-case
            ' names from myFormAttachCheck.
            If AttachLeft Then
                Return "Left"
            ElseIf AttachLeftTop Then
                Return "LeftTop"
            ElseIf AttachLeftBottom Then
                Return "LeftBottom"
            ElseIf AttachLeftFree Then
                Return "LeftFree"

            ElseIf AttachRight Then
                Return "Right"
            ElseIf AttachRightTop Then
                Return "RightTop"
            ElseIf AttachRightBottom Then
                Return "RightBottom"
            ElseIf AttachRightFree Then
                Return "RightFree"

            ElseIf AttachTop Then
                Return "Top"
            ElseIf AttachTopLeft Then
                Return "TopLeft"
            ElseIf AttachTopRight Then
                Return "TopRight"
            ElseIf AttachTopFree Then
                Return "TopFree"

            ElseIf AttachBottom Then
                Return "Bottom"
            ElseIf AttachBottomLeft Then
                Return "BottomLeft"
            ElseIf AttachBottomRight Then
                Return "BottomRight"
            ElseIf AttachBottomFree Then
                Return "BottomFree"

            ElseIf AttachSeparate Then
                Return "separate"

            Else
                Return "error"

            End If
        End Get
        Set(ByVal value As String)
            ' Lowercasing makes the names case-insensitive, so "RightTop" and "righttop" both
            ' work. A name that matches no branch leaves the viewer unmoved, and Nothing would
            ' throw on ToLowerInvariant.
            _Attach = value.ToLowerInvariant
            If _Attach = "left" Then
                AttachLeft = True
            ElseIf _Attach = "lefttop" Then
                AttachLeftTop = True
            ElseIf _Attach = "leftbottom" Then
                AttachLeftBottom = True
            ElseIf _Attach = "leftfree" Then
                AttachLeftFree = True

            ElseIf _Attach = "right" Then
                AttachRight = True
            ElseIf _Attach = "righttop" Then
                AttachRightTop = True
            ElseIf _Attach = "rightbottom" Then
                AttachRightBottom = True
            ElseIf _Attach = "rightfree" Then
                AttachRightFree = True

            ElseIf _Attach = "top" Then
                AttachTop = True
            ElseIf _Attach = "topleft" Then
                AttachTopLeft = True
            ElseIf _Attach = "topright" Then
                AttachTopRight = True
            ElseIf _Attach = "topfree" Then
                AttachTopFree = True

            ElseIf _Attach = "bottom" Then
                AttachBottom = True
            ElseIf _Attach = "bottomleft" Then
                AttachBottomLeft = True
            ElseIf _Attach = "bottomright" Then
                AttachBottomRight = True
            ElseIf _Attach = "bottomfree" Then
                AttachBottomFree = True

            ElseIf _Attach = "separate" Then
                ' Only with PositionAbs False does "separate" move anything: the last recorded
                ' offsets are applied against the owner's current position.
                If PositionAbs = True Then ' 相対値補正
                Else
                    PositionX = myMoveEndPositionX
                    PositionY = myMoveEndPositionY
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs after a resize that changed the size. If the viewer started docked on a side, an end
    ''' edge dragged near the owner's matching edge snaps to it. The edge touching the owner is put
    ''' back if it stayed within tolerance, or detaches the viewer if it went further. A detached
    ''' viewer whose facing edge was dragged near the owner is pulled onto that edge. The tolerant
    ''' check then reclassifies and applies the final placement.
    ''' </summary>
    Private Sub myFormBoundaly()
        ' All eight gaps are read once on entry, so later steps use the geometry the user left,
        ' even after earlier steps move edges. The myBoundaly gaps are to the owner's same-side
        ' edges; the myNoAttachBoundaly gaps are to the opposite edges, such as a Top of 360 under
        ' an owner Bottom of 350, giving 10.
        Dim myBoundalyTop As Integer = Me.Top - Owner.Top
        Dim myBoundalyBottom As Integer = 0 - Me.Bottom + Owner.Bottom
        Dim myBoundalyLeft As Integer = Me.Left - Owner.Left
        Dim myBoundalyRight As Integer = 0 - Me.Right + Owner.Right
        Dim myNoAttachBoundalyTop As Integer = Me.Top - Owner.Bottom
        Dim myNoAttachBoundalyBottom As Integer = 0 - Me.Bottom + Owner.Top
        Dim myNoAttachBoundalyLeft As Integer = Me.Left - Owner.Right
        Dim myNoAttachBoundalyRight As Integer = 0 - Me.Right + Owner.Left

        ' The viewer began docked on the owner's left, judged against the owner's current left
        ' edge.
        If myMoveStartRight = Owner.Left Then
            ' Example: the top is dragged to 70 with the owner's top at 50, so myBoundalyTop is
            ' 20. Top becomes 50 and Height grows by 20, leaving the bottom in place; Left and
            ' Width are then restored so the side dock holds.
            If BoundalyMoveTop = True And Math.Abs(myBoundalyTop) < myDistance Then
                Me.Top = Owner.Top
                Me.Height = Me.Height + myBoundalyTop
                Me.Left = myMoveStartLeft
                Me.Width = myMoveStartWidth
            ElseIf BoundalyMoveBottom = True And Math.Abs(myBoundalyBottom) < myDistance Then
                ' Height grows by the owner's Bottom minus the viewer's Bottom, bringing the two
                ' bottoms together.
                Me.Height = Me.Height + myBoundalyBottom
                Me.Left = myMoveStartLeft
                Me.Width = myMoveStartWidth
            ElseIf BoundalyMoveLeft = True Then
            ElseIf BoundalyMoveRight = True And Math.Abs(myNoAttachBoundalyRight) <= myDistance Then
                ' The inner edge was dragged but stayed within tolerance, so the width from the
                ' start of the resize is restored; a dragged outer edge falls into the empty
                ' branch above and keeps its new size.
                Me.Left = myMoveStartLeft
                Me.Width = myMoveStartWidth
            ElseIf BoundalyMoveRight = True And Math.Abs(myNoAttachBoundalyRight) > myDistance Then
                ' Pulled more than 30 pixels off the owner, so the viewer detaches; the separate
                ' steps below and the final check then treat it as free.
                Attach = "separate"
            End If
        End If

        ' Mirror of the left case for a viewer that began on the owner's right; here the left edge
        ' touches the owner and the right edge may move freely.
        If myMoveStartLeft = Owner.Right Then
            If BoundalyMoveTop = True And Math.Abs(myBoundalyTop) < myDistance Then
                Me.Top = Owner.Top
                Me.Height = Me.Height + myBoundalyTop
                Me.Left = myMoveStartLeft
                Me.Width = myMoveStartWidth
            ElseIf BoundalyMoveBottom = True And Math.Abs(myBoundalyBottom) < myDistance Then
                Me.Height = Me.Height + myBoundalyBottom
                Me.Left = myMoveStartLeft
                Me.Width = myMoveStartWidth
            ElseIf BoundalyMoveLeft = True And Math.Abs(myNoAttachBoundalyLeft) <= myDistance Then
                Me.Left = myMoveStartLeft
                Me.Width = myMoveStartWidth
            ElseIf BoundalyMoveRight = True Then
            ElseIf BoundalyMoveLeft = True And Math.Abs(myNoAttachBoundalyLeft) > myDistance Then
                Attach = "separate"
            End If
        End If

        ' The viewer began above the owner with its bottom on the owner's top; the sides snap to
        ' the owner's left and right edges.
        If myMoveStartBottom = Owner.Top Then
            If BoundalyMoveLeft = True And Math.Abs(myBoundalyLeft) < myDistance Then
                ' Example: with the Left 15 pixels right of the owner's, Left moves onto the
                ' owner's edge and Width grows by 15, so the right edge stays put.
                Me.Left = Owner.Left
                Me.Width = Me.Width + myBoundalyLeft
                Me.Top = myMoveStartTop
                Me.Height = myMoveStartHeight
            ElseIf BoundalyMoveRight = True And Math.Abs(myBoundalyRight) < myDistance Then
                Me.Width = Me.Width + myBoundalyRight
                Me.Top = myMoveStartTop
                Me.Height = myMoveStartHeight
            ElseIf BoundalyMoveTop = True Then
            ElseIf BoundalyMoveBottom = True And Math.Abs(myNoAttachBoundalyBottom) <= myDistance Then
                Me.Top = myMoveStartTop
                Me.Height = myMoveStartHeight
            ElseIf BoundalyMoveBottom = True And Math.Abs(myNoAttachBoundalyBottom) > myDistance Then
                Attach = "separate"
            End If
        End If

        ' The viewer began below the owner with its top on the owner's bottom; the handling
        ' mirrors the case above.
        If myMoveStartTop = Owner.Bottom Then
            If BoundalyMoveLeft = True And Math.Abs(myBoundalyLeft) < myDistance Then
                Me.Left = Owner.Left
                Me.Width = Me.Width + myBoundalyLeft
                Me.Top = myMoveStartTop
                Me.Height = myMoveStartHeight
            ElseIf BoundalyMoveRight = True And Math.Abs(myBoundalyRight) < myDistance Then
                Me.Width = Me.Width + myBoundalyRight
                Me.Top = myMoveStartTop
                Me.Height = myMoveStartHeight
            ElseIf BoundalyMoveTop = True And Math.Abs(myNoAttachBoundalyTop) <= myDistance Then
                Me.Top = myMoveStartTop
                Me.Height = myMoveStartHeight
            ElseIf BoundalyMoveBottom = True Then
            ElseIf BoundalyMoveTop = True And Math.Abs(myNoAttachBoundalyTop) > myDistance Then
                Attach = "separate"
            End If
        End If

        ' The exact getter is used here, so only a viewer touching no owner edge, whether it was
        ' already detached or just detached, takes these steps.
        If Attach = "separate" Then
            Dim myBoundalyTopBo As Boolean = False
            Dim myBoundalyBottomBo As Boolean = False
            Dim myBoundalyLeftBo As Boolean = False
            Dim myBoundalyRightBo As Boolean = False

            ' The top edge of a viewer below the owner was dragged near the owner's bottom. The
            ' top moves onto it and Height grows by the old gap, keeping the bottom fixed; the
            ' sides then square with the owner's if they are also within tolerance.
            If BoundalyMoveTop = True And Me.Top > Owner.Bottom And Math.Abs(myNoAttachBoundalyTop) < myDistance Then
                Me.Top = Owner.Bottom
                Me.Height = Me.Height + myNoAttachBoundalyTop
                If Math.Abs(Me.Right - Owner.Right) < myDistance Then
                    Me.Width = Me.Width + myBoundalyRight
                End If
                If Math.Abs(Me.Left - Owner.Left) < myDistance Then
                    Me.Left = Owner.Left
                    Me.Width = Me.Width + myBoundalyLeft
                End If
            End If

            ' Same idea for the bottom edge of a viewer above the owner, dragged near the owner's
            ' top.
            If BoundalyMoveBottom = True And Me.Bottom < Owner.Top And Math.Abs(myNoAttachBoundalyBottom) < myDistance Then
                Me.Height = Me.Height + myNoAttachBoundalyBottom
                If Math.Abs(Me.Right - Owner.Right) < myDistance Then
                    Me.Width = Me.Width + myBoundalyRight
                End If
                If Math.Abs(Me.Left - Owner.Left) < myDistance Then
                    Me.Left = Owner.Left
                    Me.Width = Me.Width + myBoundalyLeft
                End If
            End If

            ' The left edge of a viewer right of the owner was dragged near the owner's right
            ' edge; the top and bottom then snap if they are close.
            If BoundalyMoveLeft = True And Me.Left > Owner.Right And Math.Abs(myNoAttachBoundalyLeft) < myDistance Then
                Me.Left = Owner.Right
                Me.Width = Me.Width + myNoAttachBoundalyLeft
                If Math.Abs(Me.Top - Owner.Top) < myDistance Then
                    Me.Top = Owner.Top
                    Me.Height = Me.Height + myBoundalyTop
                End If
                If Math.Abs(Me.Bottom - Owner.Bottom) < myDistance Then
                    Me.Height = Me.Height + myBoundalyBottom
                End If
            End If

            ' The right edge of a viewer left of the owner was dragged near the owner's left edge.
            If BoundalyMoveRight = True And Me.Right < Owner.Left And Math.Abs(myNoAttachBoundalyRight) < myDistance Then
                Me.Width = Me.Width + myNoAttachBoundalyRight
                If Math.Abs(Me.Top - Owner.Top) < myDistance Then
                    Me.Top = Owner.Top
                    Me.Height = Me.Height + myBoundalyTop
                End If
                If Math.Abs(Me.Bottom - Owner.Bottom) < myDistance Then
                    Me.Height = Me.Height + myBoundalyBottom
                End If
            End If
        End If

        ' The tolerant check decides last. Its name is stored for ReLocate and applied, snapping
        ' the new shape onto any edge it is near.
        myAttach = myFormAttachCheck()
        Attach = myAttach
    End Sub

    ''' <summary>
    ''' Chooses a placement name with 30-pixel tolerance instead of exact equality. Side tests
    ''' require overlap on the other axis. Tests run left, right, top and bottom, and each match
    ''' overwrites the previous one, so a later side wins. With no match the result is "separate".
    ''' The lower-case names suit the Attach setter.
    ''' </summary>
    Private Function myFormAttachCheck()
        Dim myChoice As String = ""
        ' Vertical overlap means only a viewer beside the owner is tested against its left and
        ' right edges.
        If Owner.Top < Me.Bottom And Owner.Bottom > Me.Top Then
            If Math.Abs(RangeLeft) < myDistance Then
                If Math.Abs(PositionY) < myDistance Then
                    ' 1-1
                    If Me.Height = Owner.Height Then
                        myChoice = "left"
                    Else
                        ' 1-1 + 1-2
                        myChoice = "lefttop"
                    End If
                ElseIf Math.Abs(Owner.Height - (PositionY + Me.Height)) < myDistance Then
                    If Me.Height = Owner.Height Then
                        myChoice = "left"
                    Else
                        ' 1-1 + 1-3
                        myChoice = "leftbottom"
                    End If
                Else
                    ' 1-1 + 1-4
                    myChoice = "leftfree"
                End If
            End If
            ' Example: a viewer at Left 510, Top 65, Height 150 beside an owner at Left 100, Top
            ' 50, Width 400, Height 300. RangeRight is 10 and PositionY is 15, so the result is
            ' "righttop" and the setter then moves it to Left 500, Top 50.
            If Math.Abs(RangeRight) < myDistance Then
                If Math.Abs(PositionY) < myDistance Then
                    ' 1-5
                    If Me.Height = Owner.Height Then
                        myChoice = "right"
                    Else
                        ' 1-6
                        myChoice = "righttop"
                    End If
                ElseIf Math.Abs(Owner.Height - (PositionY + Me.Height)) < myDistance Then
                    If Me.Height = Owner.Height Then
                        myChoice = "right"
                    Else
                        ' 1-7
                        myChoice = "rightbottom"
                    End If
                Else
                    ' 1-8
                    myChoice = "rightfree"
                End If
            End If
        End If
        ' Horizontal overlap means only a viewer above or below the owner is tested against its
        ' top and bottom edges.
        If Owner.Left < Me.Right And Owner.Right > Me.Left Then
            If Math.Abs(RangeTop) < myDistance Then
                If Math.Abs(PositionX) < myDistance Then
                    ' 1-9
                    If Me.Width = Owner.Width Then
                        myChoice = "top"
                    Else
                        ' 1-10
                        myChoice = "topleft"
                    End If
                ElseIf Math.Abs(Owner.Width - (PositionX + Me.Width)) < myDistance Then
                    If Me.Width = Owner.Width Then
                        myChoice = "top"
                    Else
                        ' 1-11
                        myChoice = "topright"
                    End If
                Else
                    ' 1-12
                    myChoice = "topfree"
                End If
            End If
            If Math.Abs(RangeBottom) < myDistance Then
                If Math.Abs(PositionX) < myDistance Then
                    ' 1-13
                    If Me.Width = Owner.Width Then
                        myChoice = "bottom"
                    Else
                        ' 1-14
                        myChoice = "bottomleft"
                    End If
                ElseIf Math.Abs(Owner.Width - (PositionX + Me.Width)) < myDistance Then
                    If Me.Width = Owner.Width Then
                        myChoice = "bottom"
                    Else
                        ' 1-15
                        myChoice = "bottomright"
                    End If
                Else
                    ' 1-16
                    myChoice = "bottomfree"
                End If
            End If
        End If
        ' Near no edge, so the viewer is treated as detached.
        If myChoice = "" Then myChoice = "separate"
        Return myChoice
    End Function

    Private Sub myFormViewer_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles MyBase.MouseWheel
        ' The Single size converts implicitly to Integer with rounding.
        Dim myFontSize As Integer = myTextBoxView.Font.Size
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            ' A standard wheel notch reports 120, so each notch changes the size by one point.
            ' Sizes stop at 24 and 8; at 24, turning the wheel up keeps 24.
            If e.Delta >= 100 Then
                If myFontSize < 24 Then myFontSize = myFontSize + 1
            ElseIf e.Delta <= -100 Then
                If myFontSize > 8 Then myFontSize = myFontSize - 1
            End If
            ' This runs for any delta while Ctrl is held, including one under 100 either way,
            ' re-applying the same size and resetting the font face and style.
            FontSize = myFontSize
        End If
    End Sub

    Private Sub myFormViewer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mousePoint = New Point(e.X, e.Y)
        ' A drag by the body raises no ResizeBegin, so its start is recorded here. The selection
        ' stays, so a double-click still selects a word.
        myMoveStartTop = Me.Top
        ' The snapshot is taken for any button, so a right click also yields a start snapshot.
        myMoveStartBottom = Me.Bottom
        myMoveStartLeft = Me.Left
        myMoveStartRight = Me.Right
        myMoveStartPositionX = PositionX
        myMoveStartPositionY = PositionY
        myMoveStartWidth = Me.Width
        myMoveStartHeight = Me.Height
    End Sub

    Private Sub myFormViewer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles MyBase.MouseMove, myTextBoxView.MouseMove
        ' Only a left-button drag moves the window.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Example: pressed at (40,10) and moved to (45,12), the window shifts 5 right and 2
            ' down, which brings the cursor back to (40,10) in client coordinates.
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub myFormViewer_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.ResizeBegin
        ' Covers moves by the title bar and resizes by the border, which MouseDown on the body
        ' does not see.
        myMoveStartTop = Me.Top
        myMoveStartBottom = Me.Bottom
        myMoveStartLeft = Me.Left
        myMoveStartRight = Me.Right
        myMoveStartPositionX = PositionX
        myMoveStartPositionY = PositionY
        myMoveStartWidth = Me.Width
        myMoveStartHeight = Me.Height
        ' Drops any text selection when a frame move or resize starts.
        myTextBoxView.SelectionLength = 0
        ' リサイズ開始直後にコードが入ります
    End Sub

    ''' <summary>
    ''' This also handles ResizeEnd. Windows Forms raises ResizeBegin and ResizeEnd for title-bar
    ''' moves as well as resizes, and MouseDown takes the start snapshot for a drag by the body, so
    ''' it covers all three.
    ''' </summary>
    Private Sub myFormViewer_MouseUp(ByVal sender As Object, ByVal e As EventArgs) _
            Handles MyBase.MouseUp, MyBase.ResizeEnd, myTextBoxView.MouseUp

        ' End snapshot; the Position pair is relative to the owner at this moment.
        myMoveEndTop = Me.Top
        myMoveEndBottom = Me.Bottom
        myMoveEndLeft = Me.Left
        myMoveEndRight = Me.Right
        myMoveEndPositionX = PositionX
        myMoveEndPositionY = PositionY
        myMoveEndWidth = Me.Width
        myMoveEndHeight = Me.Height

        ' Cleared first so that a move after an earlier resize carries no stale edge flags.
        BoundalyMoveLeft = False
        BoundalyMoveRight = False
        BoundalyMoveTop = False
        BoundalyMoveBottom = False

        ' ドラッグ中に無駄なAttachチェックを回避します。
        If myMoveEndWidth = myMoveStartWidth And myMoveEndHeight = myMoveStartHeight Then
            ' The size is unchanged, so this was a move: the tolerant check snaps the viewer to
            ' any edge within 30 pixels, and the edge logic is skipped.
            myAttach = myFormAttachCheck()
            Attach = myAttach
            Exit Sub
        End If
        ' Only edges whose coordinate moved are flagged. Dragging the bottom border changes only
        ' Bottom, so only BoundalyMoveBottom is set.
        If myMoveEndLeft <> myMoveStartLeft Then
            BoundalyMoveLeft = True
        End If
        If myMoveEndRight <> myMoveStartRight Then
            BoundalyMoveRight = True
        End If
        If myMoveEndTop <> myMoveStartTop Then
            BoundalyMoveTop = True
        End If
        If myMoveEndBottom <> myMoveStartBottom Then
            BoundalyMoveBottom = True
        End If

        myFormBoundaly()
    End Sub

    ''' <summary>
    ''' Runs with myFormViewer_MouseUp on the same release. For a right-button release that handler
    ''' sees an unchanged size, so it only re-runs the snap check.
    ''' </summary>
    Private Sub myRightMouseButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                Handles MyBase.MouseUp, myTextBoxView.MouseUp
        ' The menu opens on the release, so the press that activates the viewer can't close it.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Releases the mouse capture the press gave the control, then hands the cursor's
            ' screen position to myFormMain's handler.
            CType(sender, Control).Capture = False
            Dim pc As Point = Cursor.Position
            myFormMain.myFormViewer_RightMouseButton(pc)
        End If
    End Sub
End Class
