Namespace My.Resources
    
    '''<summary>
    '''  ทรัพยากรที่มีการพิมพ์กำหนดไว้อย่างชัดเจน (Strongly Typed Resource) ใช้สำหรับค้นหาสตริงที่แปลแล้ว ฯลฯ
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  ส่งกลับอินสแตนซ์ ResourceManager ที่แคชไว้ซึ่งใช้โดยคลาสนี้
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CarLine.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  แทนที่คุณสมบัติ CurrentUICulture ของเธรดปัจจุบันด้วยตัวจัดการทรัพยากรที่มีการพิมพ์กำหนดไว้อย่างชัดเจนนี้
        '''  โดยใช้การค้นหาทรัพยากร
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_15x15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_15x15", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_bar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_bar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_bg_bar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_bg_bar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_buttom_bar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_buttom_bar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_extend_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_extend_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_extend_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_extend_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_extend_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_extend_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_extend_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_extend_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_fun_back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_fun_back", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_info", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_list() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_list", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_minimum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_minimum", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_offset_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_offset_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_offset_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_offset_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_option() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_option", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property carline_topmost() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("carline_topmost", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property popup_bk_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_bk_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property refBot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("refBot", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property refTop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("refTop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_balloon_click() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_balloon_click", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_balloon_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_balloon_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_balloon_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_balloon_up", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_carline_balloon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_carline_balloon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_carline_extend() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_carline_extend", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_carline_line() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_carline_line", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_carline_offset() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_carline_offset", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_extend_click() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_extend_click", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_extend_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_extend_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_extend_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_extend_up", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_line_click() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_line_click", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_line_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_line_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_line_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_line_up", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_offset_click() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_offset_click", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_offset_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_offset_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_offset_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_offset_up", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_option_click() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_option_click", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_option_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_option_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  การค้นหาทรัพยากรที่แปลค่าเป็น System.Drawing.Bitmap ที่เป็นประเภท Bitmap
        '''</summary>
        Friend ReadOnly Property tab_option_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tab_option_up", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
