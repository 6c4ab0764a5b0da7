' Shared helpers for Solid Edge automation. They map a model-space point into a drawing view's 2D
' coordinates, read and write attributes on features, and read and write custom properties on open
' documents or directly on files. They also compute a signed point-to-plane distance, build a name
' not yet used in a collection, and test whether a sheet point lies on a drawing-view graphic. The
' public typed property overloads cast their argument to Object so that the private late-bound
' overloads do the work. Most helpers release the COM objects they obtain, but an AttributeSet
' returned by GetAttributeSet is left for the caller to release.
Option Explicit On

Imports System.IO
Imports SolidEdgeFileProperties
Imports SolidEdgeFramework
Imports SolidEdgePart
Imports System.Runtime.InteropServices
Imports SELNETOR.Graphics
Imports SELNETOR.Math

Imports SolidEdgeDraft

''' <summary>
''' Holds no instance state: every member is Shared, so callers use the class name and need not
''' create an instance.
''' </summary>
Public Class SECommon
    ''' <summary>
    ''' Default number of decimals for the point-on-graphic tests. In the B-spline branch it becomes
    ''' a tolerance of 1 / 10^5 = 0.00001.
    ''' </summary>
    Public Const COMPARE_SIGNIFICANT_FIGURE As Integer = 5

    Public Sub New()
    End Sub

    ''' <summary>
    ''' DrawingView에 속한 CoordinateSystem2d에 대해서 2차원 좌표계에서 변환하는 기능
    ''' </summary>
    ''' <param name="DV">변환 기준에 대한 DrawingView, 반드시! 모델이 Link되어 있어야 합니다.</param>
    ''' <param name="x3d"></param>
    ''' <param name="y3d"></param>
    ''' <param name="z3d"></param>
    ''' <param name="x2d"></param>
    ''' <param name="y2d"></param>
    ''' <remarks></remarks>
    Public Shared Sub Convert2d(ByRef DV As SolidEdgeDraft.DrawingView, ByVal x3d As Double, ByVal y3d As Double, ByVal z3d As Double, ByRef x2d As Double, ByRef y2d As Double)
        ' The result is built from the origin of the view's last 2D coordinate system plus each 3D
        ' component scaled by DV.ScaleFactor along the sheet directions of that system's high and
        ' low axes. For a non-default system, the point is first moved into the model coordinate
        ' system of the same name. x2d and y2d are outputs only; their incoming values are
        ' overwritten.
        Dim curCS2D As SolidEdgeDraft.CoordinateSystem2d = Nothing
        Dim curCS3D As SolidEdgePart.CoordinateSystem = Nothing
        Dim i As Integer
        Dim modelSystems As SolidEdgePart.CoordinateSystems

        ' Origin and rotation angles of the matching model coordinate system, as filled by
        ' GetOrientation. They stay zero when no such system exists.
        Dim xoc3, yoc3, zoc3 As Double
        Dim rx3, ry3, rz3 As Double
        Dim xoc, yoc As Object
        Dim xa, ya As Double
        Dim xl, yl As Double
        Dim highAxis As String
        Dim lowAxis As String

        xoc3 = 0.0
        yoc3 = 0.0
        zoc3 = 0.0

        rx3 = 0.0
        ry3 = 0.0
        rz3 = 0.0

        modelSystems = Nothing

        xoc = Nothing
        yoc = Nothing

        xa = 0.0
        ya = 0.0
        xl = 0.0
        yl = 0.0

        highAxis = ""
        lowAxis = ""
        ' Cleared so that the outputs are zero if GetOrigin does not run; GetOrigin then writes
        ' the origin that the axis terms are added to.
        x2d = 0.0
        y2d = 0.0

        ' Any failure while reaching the model's coordinate systems is swallowed here. The Finally
        ' then turns a missing result into one ArgumentException, so an unlinked view always fails
        ' the same way.
        Try
            modelSystems = DV.ModelLink.ModelDocument.CoordinateSystems
        Catch ex As Exception
        Finally
            If modelSystems Is Nothing Then
                Throw New ArgumentException("Parameter 'DV' is not linked with model")
            End If
        End Try

        ' A view with no 2D coordinate system cannot be converted. The exception type used here is
        ' NullReferenceException rather than an argument error.
        If DV.CoordinateSystems2d.Count = 0 Then
            Throw New NullReferenceException("There is not exist CoordinateSystem2d in drawingView.")
        Else
            ' The collection is 1-based, so Item(Count) selects the most recently listed 2D
            ' coordinate system.
            curCS2D = DV.CoordinateSystems2d.Item(DV.CoordinateSystems2d.Count)
        End If

        ' Each call returns which model axis ("X", "Y" or "Z") maps to that sheet axis and its
        ' direction as x/y components on the sheet. These drive the two Select Case blocks below.
        curCS2D.GetAxisProperties(SolidEdgeDraft.CoordinateSystem2dAxisConstants.seCoordinateSystem2dAxisHigh,
                                   highAxis, xa, ya)
        curCS2D.GetAxisProperties(SolidEdgeDraft.CoordinateSystem2dAxisConstants.seCoordinateSystem2dAxisLow,
                           lowAxis, xl, yl)
        ' The origin is written straight into the outputs, and the scaled axis contributions below
        ' are added onto it.
        curCS2D.GetOrigin(x2d, y2d)

        '원점 변환부분....Defautlt 좌표계인지 확인하기 위한 구문...
        If curCS2D.IsDefault Then
        Else
            '찾아준 3차원 좌표계의 값을 가져옴
            For i = 1 To modelSystems.Count
                ' Pairs the 2D system with a model system by equal Name. The first match wins.
                If modelSystems.Item(i).Name = curCS2D.Name Then
                    curCS3D = modelSystems.Item(i)
                    Exit For
                End If
            Next i

            ' When no model system carries the same name, all offsets and angles stay zero. The
            ' translation and rotations below then leave the point unchanged.
            If curCS3D Is Nothing Then
            Else
                ' After this call the point is shifted by the origin and then rotated back by -rz,
                ' -ry and -rx, in that order (Z, then Y, then X). Reordering these steps changes
                ' the result whenever more than one angle is non-zero.
                curCS3D.GetOrientation(xoc3, yoc3, zoc3, rx3, ry3, rz3, xoc, yoc)
            End If

            'CS2의 원점으로 이동했을때 CS1에서 바라보는 1의 원점좌표 (이동할 좌표 계산)
            x3d -= xoc3 '원점만큼 평행이동
            y3d -= yoc3 '원점만큼 평행이동
            z3d -= zoc3 '원점만큼 평행이동
            ' Each rotation is skipped when its angle is exactly zero, which avoids calling
            ' Rotate3d for an axis that is not turned.
            If rz3 <> 0 Then
                'CS2의 원점을 기준으로 meter rotate z 만큼 회전시킴
                Dim v As Double() = New Double() {x3d, y3d, z3d}
                Dim vr As Double() = New Double() {0.0, 0.0, 0.0}

                ' The angle is negated so the point is expressed in the rotated system's own axes
                ' rather than rotated further. The rotated vector comes back in vr and replaces
                ' x3d, y3d and z3d.
                SELNETOR.Graphics.Geometry.Rotate3d(v, GeometryAxisConstant.ZAxis, rz3 * -1, vr)

                x3d = vr(0)
                y3d = vr(1)
                z3d = vr(2)
            End If

            If ry3 <> 0 Then
                'CS2의 원점을 기준으로 meter rotate y 만큼 회전시킴
                Dim v As Double() = New Double() {x3d, y3d, z3d}
                Dim vr As Double() = New Double() {0.0, 0.0, 0.0}

                SELNETOR.Graphics.Geometry.Rotate3d(v, GeometryAxisConstant.YAxis, ry3 * -1, vr)

                x3d = vr(0)
                y3d = vr(1)
                z3d = vr(2)
            End If

            If rx3 <> 0 Then
                'CS2의 원점을 기준으로 meter rotate x 만큼 회전시킴
                Dim v As Double() = New Double() {x3d, y3d, z3d}
                Dim vr As Double() = New Double() {0.0, 0.0, 0.0}

                SELNETOR.Graphics.Geometry.Rotate3d(v, GeometryAxisConstant.XAxis, rx3 * -1, vr)

                x3d = vr(0)
                y3d = vr(1)
                z3d = vr(2)
            End If
        End If

        '3d-> 2d의 기울어진 좌표값을 추가
        Select Case highAxis
            ' Example: high axis "X" with direction (1, 0), low axis "Y" with (0, 1), origin (0.1,
            ' 0.2), ScaleFactor 0.5 and a point (0.2, 0.4, 0) in a default system give x2d = 0.1 +
            ' 0.2*0.5 = 0.2 and y2d = 0.2 + 0.4*0.5 = 0.4. An axis name not listed adds nothing.
            Case "X"
                x2d += xa * x3d * DV.ScaleFactor
                y2d += ya * x3d * DV.ScaleFactor
            Case "Y"
                x2d += xa * y3d * DV.ScaleFactor
                y2d += ya * y3d * DV.ScaleFactor
            Case "Z"
                x2d += xa * z3d * DV.ScaleFactor
                y2d += ya * z3d * DV.ScaleFactor
        End Select

        ' Adds the second sheet axis the same way. A model component that neither axis names, such
        ' as Z in a front view, is dropped from the projection.
        Select Case lowAxis
            Case "X"
                x2d += xl * x3d * DV.ScaleFactor
                y2d += yl * x3d * DV.ScaleFactor
            Case "Y"
                x2d += xl * y3d * DV.ScaleFactor
                y2d += yl * y3d * DV.ScaleFactor
            Case "Z"
                x2d += xl * z3d * DV.ScaleFactor
                y2d += yl * z3d * DV.ScaleFactor
        End Select

        ' Releases the COM references obtained above. curCS3D is only set when a named match was
        ' found.
        If Not (curCS2D Is Nothing) Then
            Marshal.ReleaseComObject(curCS2D)
            curCS2D = Nothing
        End If
        If Not (curCS3D Is Nothing) Then Marshal.ReleaseComObject(curCS3D)
        Marshal.ReleaseComObject(modelSystems)
    End Sub

    ''' <summary>
    ''' 지정한 Feature에 Attribute Set 을 추가한다.
    ''' </summary>
    ''' <param name="Feature">지정하고자 하는 Feature</param>
    ''' <param name="setName">Attribute Set Name</param>
    ''' <returns>작업 성공 유무 True(Set 유무)</returns>
    Public Shared Function CreateAtrributeSet(ByRef Feature As Object, ByVal setName As String) As Boolean
        ' ForceCreate is always True here, so the set is created when missing. True means a set
        ' with this name now exists, whether new or old. The returned set is released at once
        ' because only the success flag is reported.
        Dim attrSet As AttributeSet = GetAttributeSet(Feature, setName, True)
        If Not (attrSet Is Nothing) Then
            Marshal.ReleaseComObject(attrSet)
            attrSet = Nothing
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Feature내부에 지정한 이름을 가진 Attribute Set을 가져온다.
    ''' </summary>
    ''' <param name="Feature">검사 대상 Feature Object</param>
    ''' <param name="AttributeSetIndex">Set Index</param>
    ''' <param name="ForceCreate">기존 Set이 존재하지 않을 경우 세트를 현재 피처에 만든다</param>
    ''' <returns>Attributeset or Nothing</returns>
    Public Overloads Shared Function GetAttributeSet(ByRef Feature As Object, _
                                                     ByVal AttributeSetIndex As Object, _
                                                     ByVal ForceCreate As Boolean) As AttributeSet
        ' The set is looked up by AttributeSetIndex (a name or a 1-based index), and Add is used
        ' only when the lookup fails and ForceCreate is set. The AttributeSets collection is
        ' released here, but the returned AttributeSet belongs to the caller, who must release it.
        Dim attrSets As AttributeSets = Nothing
        Dim attrSet As AttributeSet = Nothing
        Dim Exists As Boolean = False

        Try
            '##1. AttributeSets 개체를 생성한다.
            attrSets = Feature.AttributeSets
        Catch
            ' An object without an AttributeSets member, or Nothing, yields Nothing before
            ' anything is created.
            Return Nothing
        End Try

        Try
            '##2. 추가할 도형 파라메터 Set이 이미 있는지 검사한다..
            attrSet = attrSets.Item(AttributeSetIndex)
            If Not (attrSet Is Nothing) Then
                Exists = True
            End If
        Catch ex As Exception
        Finally
            ' A failed Item call (for example, a missing name) only leaves Exists False. Creation
            ' is then decided here, and the index is converted to a string because Add takes a
            ' name; a numeric index therefore becomes a set named by its digits.
            If (Exists = False And ForceCreate = True) Then
                attrSet = attrSets.Add(CType(AttributeSetIndex, String))
                Exists = True
            End If

            If Not (attrSets Is Nothing) Then
                Marshal.ReleaseComObject(attrSets)
                attrSets = Nothing
            End If
        End Try

        '##3. 조건부로 리턴..
        If (Exists) Then
            ' Exists stays False only when the set was missing and ForceCreate was off, so Nothing
            ' means "not found, not created".
            Return attrSet
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' 지정한 Feature에 속한 Attribute 의 Value를 반환한다.
    ''' </summary>
    ''' <param name="Feature">검색할 Feature</param>
    ''' <param name="AttributeSetIndex">Attribute가 속한 Attribute Set Index</param>
    ''' <param name="AttributeIndex">Attribute Index</param>
    ''' <param name="DefaultValue">Attribute 가 존재하지 않거나 작업에 실패했을 경우 리턴할 기본 값</param>
    ''' <returns>Attribute의 Value</returns>
    Public Shared Function GetAttributeValue(ByRef Feature As Object, _
                                          ByVal AttributeSetIndex As Object, _
                                          ByVal AttributeIndex As Object, _
                                          ByVal DefaultValue As Object) As Object
        ' Walks Feature → AttributeSets → AttributeSet → Attribute. Any failure along the way,
        ' such as a missing set or attribute or an object without attributes, returns DefaultValue
        ' instead of throwing.
        Dim attrSets As AttributeSets = Nothing
        Dim attrSet As AttributeSet = Nothing
        Dim attr As SolidEdgeFramework.Attribute = Nothing

        Try
            attrSets = Feature.AttributeSets
            attrSet = attrSets.Item(AttributeSetIndex)
            attr = attrSet.Item(AttributeIndex)

            Return attr.Value
        Catch ex As Exception
            Return DefaultValue
        Finally
            ' The Finally runs after the return value is captured. It releases the three COM
            ' objects innermost first, and only those that were actually obtained.
            If Not (attr Is Nothing) Then
                Marshal.ReleaseComObject(attr)
                attr = Nothing
            End If

            If Not (attrSet Is Nothing) Then
                Marshal.ReleaseComObject(attrSet)
                attrSet = Nothing
            End If

            If Not (attrSets Is Nothing) Then
                Marshal.ReleaseComObject(attrSets)
                attrSets = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' 지정한 이름의 Attribute를 반환한다.
    ''' </summary>
    ''' <param name="SEAttributeSet">검색할 SEAttributeSet</param>
    ''' <param name="DefaultValue">
    ''' Attribute가 존재하지 않거나 작업에 실패했을 경우 리턴할 기본 값
    ''' </param>
    ''' <returns>Attribute의 Value</returns>
    Public Shared Function GetAttributeValue(ByRef SEAttributeSet As AttributeSet, _
                                             ByVal AttributeIndex As Object, _
                                             ByVal DefaultValue As Object) As Object
        Dim attr As SolidEdgeFramework.Attribute = Nothing
        ' Overload for a set already held by the caller. The set itself is not released here, so
        ' ownership stays with the caller.
        If (SEAttributeSet Is Nothing) Then Return DefaultValue

        Try
            attr = SEAttributeSet.Item(AttributeIndex)
            Return attr.Value
        Catch
            Return DefaultValue
        Finally
            If Not (attr Is Nothing) Then
                Marshal.ReleaseComObject(attr)
                attr = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' 지정한 이름의 Attribute Set  를 제거한다.
    ''' </summary>
    ''' <param name="Feature">삭제할 Attribute Set를 소유한 Feature</param>
    ''' <param name="AttributeSetName">대상 Attribute Set 의 이름</param>
    ''' <returns>작업 성공 유무</returns>
    Public Shared Function RemoveAttributeSet(ByRef Feature As Object, _
                                              ByVal AttributeSetName As String) As Boolean
        ' Returns True only when Remove succeeded. A Nothing feature, an object without
        ' AttributeSets, or a name the collection refuses all give False.
        Dim attrSets As AttributeSets = Nothing

        If (Feature Is Nothing) Then Return False

        Try
            attrSets = Feature.AttributeSets
        Catch ex As Exception
            Return False
        End Try

        Try
            ' Removal is by set name, so every attribute inside the set goes with it.
            attrSets.Remove(AttributeSetName)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not (attrSets Is Nothing) Then
                Marshal.ReleaseComObject(attrSets)
                attrSets = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' 지정한 이름의 Attribute를 제거한다.
    ''' </summary>
    ''' <param name="Feature">Attribute를 소유한 Feature</param>
    ''' <param name="AttributeSetIndex">Attribute가 속한 Attribute Set</param>
    ''' <param name="AttributeName">대상 Attribute 이 이름</param>
    ''' <returns>작업 성공 유무</returns>
    Public Shared Function RemoveAttribute(ByRef Feature As Object, _
                                           ByVal AttributeSetIndex As Object, _
                                           ByVal AttributeName As String) As Boolean
        ' Looks the attribute up by scanning names before removing it, so a missing name never
        ' reaches Remove. If the loop ends without a match, the function yields False, the Boolean
        ' default.
        Dim attrSets As AttributeSets = Nothing
        Dim attrSet As AttributeSet = Nothing

        If (Feature Is Nothing) Then Return False

        Try
            '##1. AttributeSets 개체를 생성한다.
            attrSets = Feature.AttributeSets
            attrSet = attrSets.Item(AttributeSetIndex)
            ' Item is 1-based, so the loop runs from 1 to Count inclusive. An empty set skips the
            ' loop and yields False.
            For i As Integer = 1 To attrSet.Count
                If attrSet.Item(i).Name = AttributeName Then
                    ' Returning inside Try still runs the Finally, which releases the set and the
                    ' collection.
                    attrSet.Remove(AttributeName)
                    Return True
                End If
            Next i
        Catch ex As Exception
            'Attribute가 존재하지 않거나 에러
            Return False
        Finally
            If Not (attrSet Is Nothing) Then
                Marshal.ReleaseComObject(attrSet)
                attrSet = Nothing
            End If

            If Not (attrSets Is Nothing) Then
                Marshal.ReleaseComObject(attrSets)
                attrSets = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Feature에 숨겨진 Attribute(파라메터)를 설정한다..
    ''' </summary>
    ''' <param name="Feature">Attribute(파라메터) 를 설정할 Feature Object</param>
    ''' <param name="AttributeSetIndex">파라메터를 설정할 Attribute Set Index</param>
    ''' <param name="AttributeName">파라메터 Name</param>
    ''' <param name="Type">설정할 Attribute의 Type</param>
    ''' <param name="Value">설정할 Value</param>
    ''' <param name="ForceCreate">파라메터를 추가할 Attribute Set 이 존재하지 않을 경우 강제로 생성할지를 여부</param>
    ''' <returns>작업 성공 유무</returns>
    Public Shared Function SetAttributeValue(ByRef Feature As Object, _
                                            ByVal AttributeSetIndex As Object, _
                                            ByVal AttributeName As String, _
                                            ByVal Type As AttributeTypeConstants, _
                                            ByVal Value As Object, _
                                            ByVal ForceCreate As Boolean) As Boolean
        ' The set is fetched with ForceCreate True regardless of the argument, so a missing set is
        ' always created. The ForceCreate argument is passed on and decides only whether a missing
        ' attribute may be added.
        Dim attrSet As AttributeSet = GetAttributeSet(Feature, AttributeSetIndex, True)

        If (attrSet Is Nothing) Then
            'AttributeSet작업에 실패할 경우..
            Return False
        Else
            ' Assigning to the function name stores the result. The next line then releases the
            ' set this method obtained before returning.
            SetAttributeValue = SetAttributeValue(attrSet, AttributeName, Type, Value, ForceCreate)
            Marshal.ReleaseComObject(attrSet)
        End If
    End Function

    ''' <summary>
    ''' Attribute를 추가한다.(숨겨진 파라메터)
    ''' </summary>
    ''' <param name="SEAttributeSet">대상 Attribute Set</param>
    ''' <param name="AttributeName">Attribute Name</param>
    ''' <param name="Type">AttributeType Constant</param>
    ''' <param name="Value">Attribute Value</param>
    ''' <param name="ForceCreate">강제로 Attribute를 지정하지 않을 경우 새 Attribute를 추가할지 여부</param>
    ''' <returns>결과</returns>
    Public Shared Function SetAttributeValue(ByRef SEAttributeSet As AttributeSet, _
                                             ByVal AttributeName As String, _
                                             ByVal Type As AttributeTypeConstants, _
                                             ByVal Value As Object, _
                                             ByVal ForceCreate As Boolean) As Boolean
        ' Writes Value into an existing attribute, or adds one of the given Type first when it is
        ' missing and ForceCreate is True. Type has no effect on an attribute that already exists.
        Dim attr As SolidEdgeFramework.Attribute = Nothing
        Dim IsExist As Boolean

        'attribute는 생성 또는 추가하는 형태가 따로 없기 때문에 반드시 지정 지정
        If (SEAttributeSet Is Nothing) Then Return False
        IsExist = False

        Try
            ' A missing name raises from Item, which is caught and leaves IsExist False.
            attr = SEAttributeSet.Item(AttributeName)
            If Not (attr Is Nothing) Then
                IsExist = True
            End If
        Catch ex As Exception
        End Try

        If Not IsExist Then
            If (ForceCreate) Then
                ' A new attribute is created with the requested Type. The Value assignment below
                ' must match that type, or it fails and False is returned.
                attr = SEAttributeSet.Add(AttributeName, Type)
            Else
                Return False
            End If
        End If

        Try
            ' A value the attribute rejects makes this assignment throw, which is reported as
            ' False. In every case the Finally releases the attribute.
            attr.Value = Value
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not (attr Is Nothing) Then
                Marshal.ReleaseComObject(attr)
                attr = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' 지정한 점과 평면과의 수직 거리 반환
    ''' </summary>
    ''' <param name="SERefPlane">대상 SERefPane</param>
    ''' <param name="Point">위치를 알고자하는 점</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDistancePoint3dToPlane(ByRef SERefPlane As SolidEdgePart.RefPlane, _
                                                     ByVal Point As Double()) As Double
        ' Reads the plane's normal and root point into 3-element arrays, then uses the array
        ' overload for the arithmetic. The arrays are passed through an Array variable because
        ' that is the parameter type these calls take.
        Dim Normal As Double() = New Double(2) {}
        Dim Root As Double() = New Double(2) {}
        Dim result As Double
        Dim o As Array

        o = Normal
        SERefPlane.GetNormal(o)
        Normal = CType(o, Double())

        o = Root
        SERefPlane.GetRootPoint(o)
        Root = CType(o, Double())

        ' The result is signed, as described for the array overload below.
        result = GetDistancePoint3dToPlane(Root, Normal, Point)
        Return result

    End Function
    ''' <summary>
    ''' Copies X, Y and Z into a 3-element array so the RefPlane overload can be reused.
    ''' </summary>
    Public Overloads Shared Function GetDistancePoint3dToPlane(ByRef SERefPlane As SolidEdgePart.RefPlane, _
                                                     ByVal Point As Point3d) As Double
        Dim result As Double
        Dim PointValue As Double() = New Double(2) {}
        PointValue(0) = Point.X
        PointValue(1) = Point.Y
        PointValue(2) = Point.Z
        result = GetDistancePoint3dToPlane(SERefPlane, PointValue)
        Return result
    End Function
    ''' <summary>
    ''' Returns the dot product of Normal with (Point − Root). This equals the signed perpendicular
    ''' distance only when Normal has unit length; otherwise the distance is scaled by the normal's
    ''' length.
    ''' </summary>
    Public Overloads Shared Function GetDistancePoint3dToPlane(ByVal Root As Point3d, ByVal Normal As Point3d, ByVal Point As Point3d) As Double
        Dim result As Double = 0.0

        ' Example: Root (0,0,0), Normal (0,0,1) and Point (1,2,3) give 3, while Point (1,2,-3)
        ' gives -3. The sign tells which side of the plane the point is on.
        result += (Normal.X) * (Point.X - Root.X)
        result += (Normal.Y) * (Point.Y - Root.Y)
        result += (Normal.Z) * (Point.Z - Root.Z)

        Return result
    End Function
    ''' <summary>
    ''' Same formula as the Point3d overload, on arrays. Each array must have upper bound 2, that is
    ''' exactly three elements.
    ''' </summary>
    Public Overloads Shared Function GetDistancePoint3dToPlane(ByVal Root As Double(), ByVal Normal As Double(), ByVal Point As Double()) As Double
        Dim result As Double = 0.0
        Dim errmsg As String = ""

        ' A wrong length is reported as ArrayTypeMismatchException, not as an argument error, so
        ' callers catching by type must expect this one.
        If Root.GetUpperBound(0) <> 2 Then
            errmsg = "Root Parameter의 배열 사이즈가 정확하지 않습니다."
            Throw New ArrayTypeMismatchException(errmsg)
        End If
        If Normal.GetUpperBound(0) <> 2 Then
            errmsg = "Normal Parameter의 배열 사이즈가 정확하지 않습니다."
            Throw New ArrayTypeMismatchException(errmsg)
        End If
        If Point.GetUpperBound(0) <> 2 Then
            errmsg = "Point Parameter의 배열 사이즈가 정확하지 않습니다."
            Throw New ArrayTypeMismatchException(errmsg)
        End If

        ' Components are read by index 0..2 as X, Y, Z, in the same order as the RefPlane overload
        ' fills them.
        result += Normal(0) * (Point(0) - Root(0))
        result += Normal(1) * (Point(1) - Root(1))
        result += Normal(2) * (Point(2) - Root(2))

        Return result
    End Function

    ''' <summary>
    ''' 지정한 Solid Edge 파일(*.asm, *.par, *.psm, *.pwd, *.dft)의 사용자 정의 속성값을 반환한다.
    ''' </summary>
    ''' <param name="FilePath">대상 Solid Edge 파일의 경로</param>
    ''' <param name="PropertiesName">속성이 존재하는 속성시트 명</param>
    ''' <param name="PropertyName">구하고자 하는 속성명</param>
    ''' <param name="DefaultValue">속성 값을 구하지 못했을 경우 리턴할 기본 값</param>
    ''' <returns>지정된 속성의 Value</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetPropertyValue(ByVal FilePath As String, _
                                                      ByVal PropertiesName As String, _
                                                      ByVal PropertyName As String, _
                                                      ByVal DefaultValue As Object) As Object
        ' Reads one custom property straight from a file without opening it in the application.
        ' File and extension errors throw; every failure after that returns DefaultValue.
        Dim Extension As String = ""
        Dim errmsg As String = ""
        Dim tempDefaultValue As Object = DefaultValue
        Dim docProperties As SolidEdgeFileProperties.PropertySets = Nothing

        ' A missing file throws FileNotFoundException instead of returning the default.
        If Not (File.Exists(FilePath)) Then
            '파일 존재 유무 확인
            errmsg = "Parameter 파일이 존재하지 않습니다."
            Throw New FileNotFoundException(errmsg, FilePath)
        End If

        ' Lowercased so that "PAR" and "par" both pass. It is compared with bare names without a
        ' dot against the five accepted types.
        Extension = SELNETOR.Scripting.Path.GetExtention(FilePath).ToLower()
        '확장자 검사
        If Not (Extension = "asm") And _
            Not (Extension = "par") And _
            Not (Extension = "psm") And _
            Not (Extension = "pwd") And _
            Not (Extension = "dft") Then

            '솔리드에지 파일 형식이 아닐 경우
            errmsg = "지정된 파일이 Solid Edge 파일이 아닙니다."
            Throw New FileLoadException(errmsg, FilePath)
        End If

        Try
            ' The file is opened with True here and with False in the writing method, which is the
            ' only one that calls Save.
            docProperties = New SolidEdgeFileProperties.PropertySets()

            '파라메터 유무 파악
            docProperties.Open(FilePath, True)
            ' The cast to Object selects the private late-bound overload. Without it, this call
            ' would resolve back to the public typed overload.
            tempDefaultValue = GetPropertyValue(CType(docProperties, Object), PropertiesName, PropertyName, DefaultValue)
        Catch ex As Exception
        Finally
            ' Runs even when Open or the lookup fails, so the file's property sets are always
            ' released before the default or the found value is returned.
            If Not (docProperties Is Nothing) Then
                Marshal.ReleaseComObject(docProperties)
                docProperties = Nothing
            End If
        End Try
        Return tempDefaultValue
    End Function
    Public Overloads Shared Function GetPropertyValue(ByRef SEProperties As SolidEdgeFramework.Properties, _
                                                      ByVal PropertyName As String, _
                                                      ByVal DefaultValue As Object) As Object
        ' Casting to Object routes the call to the private late-bound overload. Passing the typed
        ' argument unchanged would pick this same overload and recurse without end.
        Return GetPropertyValue(CType(SEProperties, Object), PropertyName, DefaultValue)
    End Function
    Public Overloads Shared Function GetPropertyValue(ByRef SEProperties As SolidEdgeFileProperties.Properties, _
                                                      ByVal PropertyName As String, _
                                                      ByVal DefaultValue As Object) As Object
        Return GetPropertyValue(CType(SEProperties, Object), PropertyName, DefaultValue)
    End Function
    Public Overloads Shared Function GetPropertyValue(ByRef SEPropertySets As SolidEdgeFileProperties.PropertySets, _
                                                      ByVal PropertiesName As String, _
                                                      ByVal PropertyName As String, _
                                                      ByVal DefaultValue As Object) As Object
        Return GetPropertyValue(CType(SEPropertySets, Object), PropertiesName, PropertyName, DefaultValue)
    End Function
    Public Overloads Shared Function GetPropertyValue(ByRef SEPropertySets As SolidEdgeFramework.PropertySets, _
                                                      ByVal PropertiesName As String, _
                                                      ByVal PropertyName As String, _
                                                      ByVal DefaultValue As Object) As Object
        Return GetPropertyValue(CType(SEPropertySets, Object), PropertiesName, PropertyName, DefaultValue)
    End Function
    ''' <summary>
    ''' Writes one custom property into a file through its property sets and saves only when the
    ''' write reported success. A missing file or a wrong extension throws; other failures return
    ''' False.
    ''' </summary>
    Public Overloads Shared Function SetPropertyValue(ByVal FilePath As String, _
                                                   ByVal PropertiesName As String, _
                                                   ByVal PropertyName As String, _
                                                   ByVal Value As Object) As Boolean
        Dim result As Boolean = False
        Dim Extension As String = ""
        Dim errmsg As String = ""
        Dim docProperties As SolidEdgeFileProperties.PropertySets = Nothing

        If Not (File.Exists(FilePath)) Then
            '파일 존재 유무 확인
            errmsg = "파일이 존재하지 않습니다."
            Throw New FileNotFoundException(errmsg)
        End If

        ' Uses the same five file types as the reading method, compared in upper case.
        Extension = SELNETOR.Scripting.Path.GetExtention(FilePath).ToUpper()
        '확장자 검사
        If Not (Extension = "ASM") And _
            Not (Extension = "PAR") And _
            Not (Extension = "PSM") And _
            Not (Extension = "PWD") And _
            Not (Extension = "DFT") Then

            '솔리드에지 파일 형식이 아닐 경우
            errmsg = "지정된 파일이 Solid Edge 파일이 아닙니다."
            Throw New FileLoadException(errmsg)
        End If

        Try
            ' Any failure in opening or writing is swallowed and leaves result False. In that case
            ' Save is skipped.
            docProperties = New SolidEdgeFileProperties.PropertySets()

            '파라메터 유무 파악
            docProperties.Open(FilePath, False)
            ' A variable typed SolidEdgeFileProperties.PropertySets selects the typed public
            ' overload below, which reaches the named sheet before writing.
            result = SetPropertyValue(docProperties, PropertiesName, PropertyName, Value)
        Catch ex As Exception
        End Try

        Try
            If (result) Then
                ' Changes reach the file only through this Save. A failing Save turns the result
                ' into False.
                docProperties.Save()
            End If
        Catch
            result = False
        Finally
            If Not (docProperties Is Nothing) Then
                Marshal.ReleaseComObject(docProperties)
                docProperties = Nothing
            End If
        End Try

        Return result
    End Function
    Public Overloads Shared Function SetPropertyValue(ByRef SEProperties As SolidEdgeFileProperties.Properties, _
                                                      ByVal PropertyName As String, _
                                                      ByVal Value As Object) As Boolean
        Return SetPropertyValue(CType(SEProperties, Object), PropertyName, Value)
    End Function
    ''' <summary>
    ''' Fetches the named property sheet itself and then writes through the Object overload. A
    ''' Nothing collection, a Nothing value, or a sheet that cannot be found returns False.
    ''' </summary>
    Public Overloads Shared Function SetPropertyValue(ByRef SEPropertySets As SolidEdgeFileProperties.PropertySets, _
                                                      ByVal PropertiesName As String, _
                                                      ByVal PropertyName As String, _
                                                      ByVal Value As Object) As Boolean
        Dim docProperties As SolidEdgeFileProperties.Properties = Nothing
        Dim result As Boolean = False

        If SEPropertySets Is Nothing Then Return False
        ' Nothing is refused here because the write deletes and re-adds the property, and Add
        ' needs a value.
        If Value Is Nothing Then Return False

        Try
            docProperties = CType(SEPropertySets.Item(PropertiesName), SolidEdgeFileProperties.Properties)
            If Not (docProperties Is Nothing) Then
                ' The cast to Object sends the sheet to the private delete-and-add writer.
                result = SetPropertyValue(CType(docProperties, Object), PropertyName, Value)
                Marshal.ReleaseComObject(docProperties)
                docProperties = Nothing
            End If
        Catch ex As Exception
        End Try
        Return result
    End Function
    Public Overloads Shared Function SetPropertyValue(ByRef SEPropertySets As SolidEdgeFramework.PropertySets, _
                                                      ByVal PropertiesName As String, _
                                                      ByVal PropertyName As String, _
                                                      ByVal Value As Object) As Boolean
        Return SetPropertyValue(CType(SEPropertySets, Object), PropertiesName, PropertyName, Value)
    End Function
    Public Overloads Shared Function SetPropertyValue(ByRef SEProperties As SolidEdgeFramework.Properties, _
                                                      ByVal PropertyName As String, _
                                                      ByVal Value As Object) As Boolean
        Return SetPropertyValue(CType(SEProperties, Object), PropertyName, Value)
    End Function

    ''' <summary>
    ''' Late-bound read shared by every typed overload. A missing property or any other failure
    ''' leaves DefaultValue as the result.
    ''' </summary>
    Private Overloads Shared Function GetPropertyValue(ByRef SEProperties As Object, _
                                                      ByVal PropertyName As String, _
                                                      ByVal DefaultValue As Object) As Object
        Dim sheetProperty As Object = Nothing
        Dim result As Object = DefaultValue

        Try
            ' Item is called late-bound, so it works with both the framework and the
            ' file-properties Properties types.
            sheetProperty = SEProperties.Item(PropertyName)
            result = sheetProperty.Value
        Catch ex As Exception
        Finally
            If Not (sheetProperty Is Nothing) Then
                Marshal.ReleaseComObject(sheetProperty)
                sheetProperty = Nothing
            End If
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Resolves the sheet by name and then reads through the single-sheet overload. A missing sheet
    ''' returns DefaultValue, and the sheet object is released afterwards.
    ''' </summary>
    Private Overloads Shared Function GetPropertyValue(ByRef SEPropertySets As Object, _
                                                       ByVal PropertiesName As String, _
                                                       ByVal PropertyName As String, _
                                                       ByVal DefaultValue As Object) As Object
        Dim docProperties As Object = Nothing
        Dim result As Object = DefaultValue

        Try
            docProperties = SEPropertySets.Item(PropertiesName)
            result = GetPropertyValue(docProperties, PropertyName, DefaultValue)
        Catch ex As Exception
        Finally
            If Not (docProperties Is Nothing) Then
                Marshal.ReleaseComObject(docProperties)
                docProperties = Nothing
            End If
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A sheet that cannot be found returns False at once, before any write is attempted.
    ''' </summary>
    Private Overloads Shared Function SetPropertyValue(ByRef SEPropertySets As Object, _
                                                       ByVal PropertiesName As String, _
                                                       ByVal PropertyName As String, _
                                                       ByVal Value As Object) As Boolean
        Dim docProperties As Object = Nothing
        Dim result As Boolean = False

        '속성이 존재하지 않으면 리턴
        Try
            docProperties = SEPropertySets.Item(PropertiesName)
        Catch ex As Exception
            Return False
        End Try
        ' The sheet is released after the write whatever the result.
        result = SetPropertyValue(docProperties, PropertyName, Value)
        Marshal.ReleaseComObject(docProperties)

        Return result
    End Function

    ''' <summary>
    ''' Replaces a property rather than assigning to it: an existing property of that name is
    ''' deleted and then added again with Value. The stored type therefore follows the new value.
    ''' </summary>
    Private Overloads Shared Function SetPropertyValue(ByRef SEProperties As Object, _
                                                       ByVal PropertyName As String, _
                                                       ByVal Value As Object) As Boolean
        Dim sheetProperty As Object = Nothing
        Dim result As Boolean = False

        ' Nothing is refused because Add needs a value to create the property.
        If Value Is Nothing Then Return False
        Try
            ' A missing property raises from Item. The exception is swallowed, and the method goes
            ' on to add the property as new.
            sheetProperty = SEProperties.Item(PropertyName)

            If Not (sheetProperty Is Nothing) Then
                '이미 속성이 존재한다면, 지우고 다시 만들어야 댐.
                Marshal.ReleaseComObject(sheetProperty)
                SEProperties.Delete(PropertyName)
            End If
        Catch ex As Exception
        End Try

        Try
            ' Cleared so that the Finally judges success only by what Add returns, not by the
            ' earlier lookup.
            sheetProperty = Nothing
            '이제 만든다
            sheetProperty = SEProperties.Add(PropertyName, Value)
        Catch ex As Exception
        Finally
            ' True only when Add returned an object. A failed Add leaves sheetProperty Nothing and
            ' gives False.
            If Not (sheetProperty Is Nothing) Then
                Marshal.ReleaseComObject(sheetProperty)
                sheetProperty = Nothing
                result = True
            Else
                result = False
            End If
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Solid Edge Collection 개체에서 Item의 Name 속성을 검사하여 중복되지 않는 적절한 이름을 반환
    ''' </summary>
    ''' <param name="SECollection">Solid Edge Collection 개체</param>
    ''' <param name="Name">상요할 기본 문자열</param>
    ''' <returns>안전한 Collection의 Item Name</returns>
    Public Shared Function GetSafeNameOfCollection(ByRef SECollection As Object, ByVal Name As String) As String
        ' Returns Name unchanged when it is free. Otherwise it splits off a trailing "_number" and
        ' counts up from it until the collection has no item with that name.
        Dim result As String = ""
        Dim preValue As String = Name
        Dim postValue As String = ""
        Dim num As Integer = 0

        ' The whole collection is scanned by IsExistInSECollection, once here and once for each
        ' candidate below.
        If Not IsExistInSECollection(SECollection, Name) Then Return Name

        '1. 이름 파싱
        If Name.LastIndexOf("_"c) = 0 Then
            ' An underscore only at position 0, as in "_5", does not count as a separator. The
            ' whole name becomes the prefix and counting starts at 1, giving "_5_1".
            preValue = Name
            postValue = ""
            num += 1
        Else
            Try
                ' Example: "Hole_3" gives prefix "Hole" and num 3. Without an underscore,
                ' Substring(0, -1) throws, and the Catch treats the whole name as the prefix.
                preValue = Name.Substring(0, Name.LastIndexOf("_"c))
                postValue = Name.Substring(Name.LastIndexOf("_"c) + 1)
                num = Integer.Parse(postValue)
            Catch ex As Exception
                ' Suffix text that is not a number, such as "Cut_a", also lands here, so the
                ' candidate becomes "Cut_a_1".
                preValue = Name
                postValue = ""
                num += 1
            End Try
        End If

        '2. 새 Name 규칙 지정
        result = preValue & "_" & num.ToString()

        '3. 새 Name이 존재하는지 검사하고 존재하지 않을 때까지 반복한다.
        Do While (IsExistInSECollection(SECollection, result))
            ' Example: if "Hole", "Hole_1" and "Hole_2" all exist, the loop stops at "Hole_3". For
            ' a taken "Hole_3" the first candidate is "Hole_3" itself, and the loop moves on to
            ' "Hole_4".
            num += 1
            result = preValue & "_" & num.ToString()
        Loop

        Return result
    End Function

    ''' <summary>
    ''' Solid Edge Collection 개체 에서 Item의 Name 속성을 검사하여 존재할 경우 True 반환
    ''' </summary>
    ''' <param name="SECollection">Solid Edge Collection 개체</param>
    ''' <param name="Name">Solid Edge Collection 개체의 Item Name</param>
    ''' <returns>존재 유무</returns>
    Public Shared Function IsExistInSECollection(ByRef SECollection As Object, ByVal Name As String) As Boolean
        ' Matches by the Name property of each item. The collection must expose Count and a
        ' 1-based Item.
        Dim iCount As Integer = 0
        Dim i As Integer
        Dim item As Object = Nothing
        Dim itemName As String = ""

        Try
            ' An object without Count is reported as NullReferenceException, with the original
            ' error kept as the inner exception.
            iCount = SECollection.Count
        Catch ex As Exception
            Throw New NullReferenceException("Parameter가 Solid Edge Collection 개체가 아닙니다.", ex)
        End Try

        For i = 1 To iCount
            Try
                ' An item that cannot be read or has no Name is skipped instead of ending the
                ' search.
                item = SECollection.Item(i)
                itemName = item.Name
                ' The first equal name returns True. An empty collection returns False.
                If itemName = Name Then
                    Return True
                End If
            Catch ex As Exception
            End Try
        Next i
        Return False
    End Function

    ''' <summary>
    ''' DrawingView Graphic Object의 선분 위에 지정된 좌표값이 존재하는 지 검사
    ''' </summary>
    ''' <param name="SEDVObject">Graphic Object (DrawingView Driver Type)</param>
    ''' <param name="x2d">DV 2D Coordinate System의 X좌표</param>
    ''' <param name="y2d">DV 2D Coordinate System의 Y좌표</param>
    ''' <returns>Graphic Object 선분 위에 존재하는 지 유무</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function isPointOnDVGraphic(ByRef SEDVObject As Object, ByVal x2d As Double, ByVal y2d As Double) As Boolean
        ' Uses COMPARE_SIGNIFICANT_FIGURE as the number of decimals for the comparison.
        Return isPointOnDVGraphic(SEDVObject, x2d, y2d, COMPARE_SIGNIFICANT_FIGURE)
    End Function
    ''' <summary>
    ''' Dispatches on the graphic's Type and hands its geometry to the matching
    ''' SELNETOR.Graphics.Geometry test. Ellipses and elliptical arcs fall through and return False.
    ''' Line strings, points and types not driven by a drawing view throw InvalidOperationException.
    ''' </summary>
    Public Overloads Shared Function isPointOnDVGraphic(ByRef SEDVObject As Object, ByVal x2d As Double, ByVal y2d As Double, ByVal Decimals As Integer) As Boolean
        Dim rx1, ry1, rx2, ry2 As Double
        Dim r As Boolean = False
        Dim radius As Double
        Dim graphicType As SolidEdgeFramework.ObjectType
        ' Any object without a Type member is reported as MissingMemberException.
        Try
            graphicType = SEDVObject.Type
        Catch ex As Exception
            Throw New MissingMemberException("존재하지 않는 Member(Type) 참조 오류", ex)
        End Try

        Select Case graphicType
            ' The arc's center, radius, start angle and sweep angle are passed on together with
            ' the point and the decimals.
            Case SolidEdgeFramework.ObjectType.seDVArc2d '
                Dim arc As SolidEdgeDraft.DVArc2d = CType(SEDVObject, SolidEdgeDraft.DVArc2d)
                Dim startAngle, sweepAngle As Double
                radius = arc.Radius()
                startAngle = arc.StartAngle
                sweepAngle = arc.SweepAngle

                arc.GetCenterPoint(rx1, ry1)
                r = SELNETOR.Graphics.Geometry.isPointOnArc2d(rx1, ry1, radius, startAngle, sweepAngle, x2d, y2d, Decimals)
                Marshal.ReleaseComObject(arc)
                arc = Nothing
            Case SolidEdgeFramework.ObjectType.seDVCircle2d '
                ' A full circle needs only its center and radius.
                Dim circle As SolidEdgeDraft.DVCircle2d = CType(SEDVObject, SolidEdgeDraft.DVCircle2d)
                radius = circle.Radius
                circle.GetCenterPoint(rx1, ry1)
                r = SELNETOR.Graphics.Geometry.isPointOnCircle2d(rx1, ry1, radius, x2d, y2d, Decimals)
            ' These two cases have empty bodies, so r keeps its initial False.
            Case SolidEdgeFramework.ObjectType.seDVEllipse2d '
            Case SolidEdgeFramework.ObjectType.seDVEllipticalArc2d
            ' A line is tested against its start and end points.
            Case SolidEdgeFramework.ObjectType.seDVLine2d
                Dim line As SolidEdgeDraft.DVLine2d = CType(SEDVObject, SolidEdgeDraft.DVLine2d)
                line.GetStartPoint(rx1, ry1)
                line.GetEndPoint(rx2, ry2)
                r = SELNETOR.Graphics.Geometry.isPointOnLine2d(rx1, ry1, rx2, ry2, x2d, y2d, Decimals)
            Case SolidEdgeFramework.ObjectType.seDVLineString2d '
                Throw New InvalidOperationException("Object가 좌표 비교대상이 아닙니다.")
            Case SolidEdgeFramework.ObjectType.seDVPoint2d '
                Throw New InvalidOperationException("Object가 좌표 비교대상이 아닙니다.")
            ' A drawing-view B-spline does not provide its control data here. A copy of the view
            ' is pasted, and the matching sheet curve in it is read with GetData. The bounding box
            ' is checked first, so the copy is made only when the point lies inside the curve's
            ' range.
            Case SolidEdgeFramework.ObjectType.seDVBSplineCurve2d '
                '원본객체의 좌표확인, 오버랩여부확인으로 점이 포함되면 해당좌표를 가지는  데이터
                Dim bsplinecurve As SolidEdgeDraft.DVBSplineCurve2d = CType(SEDVObject, SolidEdgeDraft.DVBSplineCurve2d)
                ' The application, active draft document and active sheet window are used below
                ' for copy, paste and lookup. The document and window must therefore be the ones
                ' showing this view.
                Dim viewCurves As SolidEdgeDraft.DVBSplineCurves2d = bsplinecurve.DrawingView.DVBSplineCurves2d
                Dim app As SolidEdgeFramework.Application = bsplinecurve.Application
                Dim seDFTDoc As SolidEdgeDraft.DraftDocument = CType(app.ActiveDocument, SolidEdgeDraft.DraftDocument)
                Dim sheetWindow As SolidEdgeDraft.SheetWindow = CType(app.ActiveWindow, SolidEdgeDraft.SheetWindow)
                Dim pastedView As SolidEdgeDraft.DrawingView = Nothing
                Dim _minimumX, _minimumY, _maximumX, _maximumY As Double
                bsplinecurve.Range(_minimumX, _minimumY, _maximumX, _maximumY)

                ' The point is passed as a zero-width interval on each axis. If it falls outside
                ' the curve's X or Y range, r is False and no copy is made.
                If Not SELNETOR.Graphics.Geometry.isOverlappedSection(_minimumX, _maximumX, x2d, x2d) Or _
                    Not SELNETOR.Graphics.Geometry.isOverlappedSection(_minimumY, _maximumY, y2d, y2d) Then
                    r = False
                    Marshal.ReleaseComObject(bsplinecurve)
                    Marshal.ReleaseComObject(viewCurves)
                    Marshal.ReleaseComObject(app)
                    Marshal.ReleaseComObject(seDFTDoc)
                    Marshal.ReleaseComObject(sheetWindow)
                Else
                    '복사, 붙여넣기, 삭제를통해서 복사본 2d 스플라인 커브의 X,Y 좌표집합을 추출...
                    '원본의 인덱스 확인
                    Dim indexBSplineCurve As Integer = 0
                    Dim i As Integer
                    ' Finds the curve's position among the view's B-splines by equal Length. The
                    ' first curve of equal length is taken, and the same index is used in the
                    ' pasted copy.
                    For i = 1 To (viewCurves.Count)
                        If bsplinecurve.Length = viewCurves.Item(i).Length Then
                            indexBSplineCurve = i
                            Exit For
                        End If
                    Next i

                    ' Copy, paste and drop create a separate view whose curve can be read as a
                    ' sheet BSplineCurve2d with GetData. The copy is deleted again after the test,
                    ' also when reading it fails.
                    bsplinecurve.DrawingView.Copy()
                    ' The pasted view is taken to be the last one in the active sheet's
                    ' DrawingViews after Drop, so both lines depend on the paste appending it.
                    sheetWindow.Paste()
                    seDFTDoc.ActiveSheet.DrawingViews.Item(seDFTDoc.ActiveSheet.DrawingViews.Count).Drop()
                    pastedView = seDFTDoc.ActiveSheet.DrawingViews.Item(seDFTDoc.ActiveSheet.DrawingViews.Count)
                    Dim pastedSheet As SolidEdgeDraft.Sheet = CType(pastedView.Sheet, SolidEdgeDraft.Sheet)
                    ' Uses the index found above to pick the copied curve from the pasted view's
                    ' sheet.
                    Dim pastedCurve As SolidEdgeFrameworkSupport.BSplineCurve2d = pastedSheet.BsplineCurves2d.Item(indexBSplineCurve)

                    Try
                    Dim origin As Object = Nothing
                    Dim numPoints As Object = Nothing
                    Dim numBetween As Object = Nothing
                    Dim data As Object = Nothing
                    Dim weights As Object = Nothing
                    Dim knots As Object = Nothing
                    Dim order As Object = Nothing
                    Dim bSplineProperties As Object = Nothing
                    Dim elementsParams As Object = Nothing
                    Dim vectorLength As Object = Nothing
                    Dim coordinates() As Double
                    Dim pointWeights() As Double
                    ' Converts decimals to an absolute tolerance, for example 5 → 0.00001.
                    Dim tmpTolerance As Double = 1 / (10 ^ Decimals)
                    ' Translate coordinate array
                    pastedCurve.GetData(origin, numBetween, numPoints, data, weights, knots, order, bSplineProperties, elementsParams, vectorLength)
                    ' data holds the points as flat x,y pairs, so point k (1-based) is at indices
                    ' 2(k−1) and 2(k−1)+1.
                    coordinates = CType(data, Double())
                    pointWeights = CType(weights, Double())

                    ' When GetData returns no order, "1" is used so that the Double.Parse below
                    ' has text to parse.
                    If order Is Nothing Then
                        order = "1"
                    End If

                    ' The array has upper bound numPoints, one slot more than the numPoints points
                    ' stored in indices 0 to numPoints−1.
                    Dim points(CInt(numPoints)) As Point2d
                    For i = 1 To CInt(numPoints)
                        points(i - 1) = New Point2d((coordinates((i - 1) * 2 + 0)), _
                                                    (coordinates((i - 1) * 2 + 1)))
                    Next i

                    ' The properties flag, numPoints − 1, the points, the weights, the parsed
                    ' order and the tolerance are passed to the spline test. Its result becomes
                    ' the method's result.
                    r = SELNETOR.Graphics.Geometry.isPointOnBSplineCurve2d(CInt(bSplineProperties), CInt(numPoints) - 1, points, pointWeights, Double.Parse(order.ToString()), x2d, y2d, tmpTolerance)

                    Finally
                    '복사본 삭제... 및 DV, Sheet, Doc, bsc 개체 해제....
                    pastedView.Delete()
                    End Try

                    ' Releases every COM object gathered in this branch, including the copy's
                    ' view, sheet and curve, after the pasted view has been deleted.
                    Marshal.ReleaseComObject(bsplinecurve)
                    Marshal.ReleaseComObject(viewCurves)
                    Marshal.ReleaseComObject(app)
                    Marshal.ReleaseComObject(seDFTDoc)
                    Marshal.ReleaseComObject(sheetWindow)
                    Marshal.ReleaseComObject(pastedView)
                    Marshal.ReleaseComObject(pastedSheet)
                    Marshal.ReleaseComObject(pastedCurve)
                    bsplinecurve = Nothing
                    viewCurves = Nothing
                    app = Nothing
                    seDFTDoc = Nothing
                    sheetWindow = Nothing
                    pastedView = Nothing
                    pastedSheet = Nothing
                    pastedCurve = Nothing
                End If
            Case Else
                ' Anything that is not a drawing-view graphic type listed above is rejected with
                ' an exception rather than returning False.
                Throw New InvalidOperationException("Object가 Drawingview Driven Typet이 아닙니다.")
        End Select
        Return r
    End Function

End Class
