/*
 * Declares managed views of two COM interfaces so managed code can drive an existing COM object: a
 * list-view control's properties and methods, and a node's two methods. None of the members has a
 * body. The runtime builds each call from the declarations, marshaling arguments as the MarshalAs
 * and In attributes say. It reaches the object either through vtable slots taken in declaration
 * order or, for late-bound callers, through the DispId values. The list view hands out related
 * objects through other interfaces of this namespace, such as IColumnHeaders11, IListItems11 and
 * IListItem11, and the methods return single items as IListItem11 pointers. For every member
 * without PreserveSig, a failing HRESULT from the object is raised as an exception.
 */
namespace ComctlLib {
    /// <summary>
    /// ComImport with this Guid means a cast of a COM object to the interface succeeds only if the
    /// object answers QueryInterface for that IID. With no InterfaceType attribute the interface is
    /// treated as dual, so early-bound calls use vtable slots assigned in declaration order after
    /// the IDispatch methods. Reordering, inserting or removing a member shifts every later slot
    /// and sends calls to the wrong native function.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("E6E17E82-DF38-11CF-8E74-00A0C90F26F8")]
    [System.Runtime.InteropServices.TypeLibType(4304)]
    public interface IListView11 {
        /// <summary>
        /// The get and set accessors each repeat the property's DispId, so both binding styles
        /// reach the same property. The enum travels as its underlying integer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        ComctlLib.ListArrangeConstants Arrange { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// Column headers come back as a typed interface pointer rather than a dispatch-only
        /// object, and the setter passes such a pointer in.
        /// </summary>
        [System.Runtime.InteropServices.DispId(2)]
        ComctlLib.IColumnHeaders11 ColumnHeaders { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(2)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        set; }
        
        /// <summary>
        /// Here the dispatch id is set only on the get and set accessors, and each accessor call
        /// uses the id placed on it.
        /// </summary>
        ComctlLib.IListItem11 DropHighlight { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(3)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(3)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        set; }
        
        /// <summary>
        /// SpecialName with the let_ prefix gives a second put entry under the same DispId 3 as the
        /// setter above. It is called as an ordinary method and holds its own vtable slot after the
        /// property's accessors, so it must stay in this position.
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void let_DropHighlight([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComctlLib.IListItem11 ppIListItem);
        
        /// <summary>
        /// In COM interface calls a bool is marshaled by default as a VARIANT_BOOL, not as a
        /// four-byte BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(4)]
        bool HideColumnHeaders { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(4)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(4)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        [System.Runtime.InteropServices.DispId(5)]
        bool HideSelection { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(5)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(5)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// The value is typed as object but marshaled as IDispatch, so whatever is assigned must be
        /// an object that can be exposed through IDispatch.
        /// </summary>
        object Icons { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(6)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(6)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        set; }
        
        /// <summary>
        /// This let_ form of the Icons put uses DispId 6 and again passes an IDispatch pointer, so
        /// one property has two separate vtable entries.
        /// </summary>
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void let_Icons([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ppIcons);
        
        /// <summary>
        /// Items are reached through this IListItems11 collection, while the single-item results
        /// elsewhere in this interface come back as IListItem11.
        /// </summary>
        [System.Runtime.InteropServices.DispId(7)]
        ComctlLib.IListItems11 ListItems { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(7)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(7)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        set; }
        
        /// <summary>
        /// The marshaler sends whatever integer the enum value holds, including values outside
        /// ListLabelEditConstants' named members.
        /// </summary>
        [System.Runtime.InteropServices.DispId(8)]
        ComctlLib.ListLabelEditConstants LabelEdit { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(8)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(8)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        [System.Runtime.InteropServices.DispId(9)]
        bool LabelWrap { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(9)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(9)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// Pictures cross as stdole.IPictureDisp interface pointers. ComAliasName only records the
        /// type-library alias and does not change how the value is marshaled.
        /// </summary>
        stdole.IPictureDisp MouseIcon { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(10)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [return: System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(10)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [param: System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")]
        set; }
        
        /// <summary>
        /// This let_ form of the MouseIcon put uses DispId 10 and takes the same IPictureDisp
        /// pointer as the setter.
        /// </summary>
        [System.Runtime.InteropServices.DispId(10)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void let_MouseIcon([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        
        /// <summary>
        /// The cursor choice is a MousePointerConstants enum, passed as its integer value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(11)]
        ComctlLib.MousePointerConstants MousePointer { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(11)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(11)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        [System.Runtime.InteropServices.DispId(12)]
        bool MultiSelect { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(12)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(12)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// Reads and writes the selected item as an IListItem11 pointer, with the dispatch id
        /// carried on each accessor.
        /// </summary>
        ComctlLib.IListItem11 SelectedItem { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(13)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(13)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        set; }
        
        /// <summary>
        /// This let_ counterpart of the SelectedItem setter shares DispId 13 and keeps its own slot
        /// after the property.
        /// </summary>
        [System.Runtime.InteropServices.DispId(13)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void let_SelectedItem([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ComctlLib.IListItem11 ppListItem);
        
        /// <summary>
        /// Like Icons, this image-list object is passed as an IDispatch pointer in both directions.
        /// </summary>
        object SmallIcons { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(14)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(14)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        set; }
        
        /// <summary>
        /// This let_ put for SmallIcons uses DispId 14 and takes an IDispatch pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(14)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void let_SmallIcons([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object ppImageList);
        
        /// <summary>
        /// Sorted, SortKey and SortOrder are separate properties, so changing all three takes three
        /// calls into the COM object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(15)]
        bool Sorted { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(15)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(15)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// SortKey is a 16-bit short, so values outside -32768 to 32767 cannot be expressed, and an
        /// int must be narrowed explicitly before assignment.
        /// </summary>
        [System.Runtime.InteropServices.DispId(16)]
        short SortKey { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(16)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(16)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        [System.Runtime.InteropServices.DispId(17)]
        ComctlLib.ListSortOrderConstants SortOrder { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(17)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(17)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// The view mode is a ListViewConstants enum sent as its integer value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(18)]
        ComctlLib.ListViewConstants View { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(18)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(18)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// The OLE drag and drop members use ids from a higher range than the list properties
        /// above. Late-bound calls look members up by these ids, so they must match the control's
        /// type library.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1550)]
        ComctlLib.OLEDragConstants OLEDragMode { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1550)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1550)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        [System.Runtime.InteropServices.DispId(1551)]
        ComctlLib.OLEDropConstants OLEDropMode { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1551)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(1551)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// Negative dispatch ids are reserved by OLE for standard properties and methods.
        /// Appearance and the members after it use such ids rather than ids from the control's own
        /// range.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-520)]
        ComctlLib.AppearanceConstants Appearance { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-520)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-520)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// The colour is held in an unsigned 32-bit value under the OLE_COLOR alias and passes
        /// unchanged as a uint.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-501)]
        [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        uint BackColor { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-501)]
        [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-501)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        set; }
        
        /// <summary>
        /// The border style is an enum under a reserved negative id, passed as its integer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-504)]
        ComctlLib.BorderStyleConstants BorderStyle { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-504)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-504)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// Enabled uses the same default VARIANT_BOOL marshaling as the other bool properties.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-514)]
        bool Enabled { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-514)]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-514)]
        [param: System.Runtime.InteropServices.In]
        set; }
        
        /// <summary>
        /// The font crosses as an stdole.IFontDisp interface pointer for both get and set.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-512)]
        [System.Runtime.InteropServices.ComAliasName("stdole.IFontDisp")]
        stdole.IFontDisp Font { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-512)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [return: System.Runtime.InteropServices.ComAliasName("stdole.IFontDisp")]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-512)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [param: System.Runtime.InteropServices.ComAliasName("stdole.IFontDisp")]
        set; }
        
        /// <summary>
        /// ForeColor gets the same OLE_COLOR handling as BackColor, as a plain uint.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-513)]
        [System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        uint ForeColor { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-513)]
        [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-513)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        set; }
        
        /// <summary>
        /// The window handle is typed as a 32-bit int under the OLE_HANDLE alias, so it is passed
        /// and returned as that int.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-515)]
        [System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")]
        int hWnd { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-515)]
        [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")]
        get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] [System.Runtime.InteropServices.DispId(-515)]
        [param: System.Runtime.InteropServices.In]
        [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_HANDLE")]
        set; }
        
        /// <summary>
        /// FindItem sends sz as a BSTR and each optional argument as a VARIANT by reference. C#
        /// callers may leave those arguments out, and the compiler then passes Type.Missing, which
        /// reaches the control as an omitted-parameter VARIANT. The matching item comes back as an
        /// IListItem11 pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(19)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ComctlLib.IListItem11 FindItem(
                    [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sz, 
                    [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Where, 
                    [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, 
                    [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Optional] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object fPartial);

        /// <summary>
        /// Takes no arguments and returns an IListItem11 pointer supplied by the control.
        /// </summary>
        [System.Runtime.InteropServices.DispId(20)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ComctlLib.IListItem11 GetFirstVisible();
        
        /// <summary>
        /// The coordinates go in as single-precision floats, and the result comes back as an
        /// IListItem11 pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ComctlLib.IListItem11 HitTest([System.Runtime.InteropServices.In] float x, [System.Runtime.InteropServices.In] float y);
        
        /// <summary>
        /// Takes no arguments and returns nothing. Because PreserveSig is not set, a failing
        /// HRESULT becomes an exception.
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void StartLabelEdit();

        /// <summary>
        /// Shares the OLE id range with OLEDragMode and OLEDropMode and takes no arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1552)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OLEDrag();

        /// <summary>
        /// PreserveSig with a void return means the native return value is not checked. A failing
        /// HRESULT from Refresh is therefore not raised as an exception, unlike the members above.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-550)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Refresh();

        /// <summary>
        /// Gets the same PreserveSig handling as Refresh, so failures are not raised. TypeLibFunc
        /// carries the function flags recorded in the type library.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-552)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFunc(64)]
        void AboutBox();
    }
    
    /// <summary>
    /// INode is imported the same way under its own Guid, so a cast succeeds only when the object
    /// answers for that IID. DefaultMemberAttribute names _ObjectDefault as the member that
    /// reflection-based default-member lookups resolve to.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Reflection.DefaultMemberAttribute("_ObjectDefault")]
    [System.Runtime.InteropServices.Guid("7791BA62-E020-11CF-8E74-00A0C90F26F8")]
    [System.Runtime.InteropServices.TypeLibType(4304)]
    public interface INode {
        /// <summary>
        /// Returns a picture as an IPictureDisp interface pointer. As in IListView11, the vtable
        /// slots of this method and EnsureVisible follow declaration order.
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [return: System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp CreateDragImage();
        
        /// <summary>
        /// The bool result uses the default VARIANT_BOOL marshaling. A failing HRESULT raises an
        /// exception because PreserveSig is not set.
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool EnsureVisible();
    }
}
