/*
 * Declares managed wrappers for a COM grid control and its group-heading objects, so .NET code can
 * call them through COM interop. Every method is virtual extern with InternalCall and has no body.
 * The runtime forwards each call to the underlying COM object and converts the arguments on the
 * way: strings marked BStr cross as BSTRs, objects marked Struct as VARIANTs, and returned
 * interfaces come back wrapped for managed use. The classes are ComImport with a class Guid, so
 * creating one with new activates the COM object registered under that Guid. A failing HRESULT
 * from any call surfaces as a managed exception rather than a return value, and grid events reach
 * managed handlers through the interface named in ComSourceInterfacesAttribute.
 */
namespace BeeGrid10
{
    
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(38)))]
    [System.Runtime.InteropServices.GuidAttribute("97BD7A14-77E0-11D2-8EAE-008048E27A77")]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("BeeGrid10.DIsgGridEvents\0\0")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public partial class SGGridClass : IsgGrid, SGGrid, DIsgGridEvents_Event
    {
        
        /// <summary>
        /// Returns the cell object for a row key and a string column key. CellKind is optional, and
        /// C# writes default values into each call site, so get_Cell(5, "A") sends sgCellStandard.
        /// Changing that default here only affects callers compiled afterwards.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(119)]
        public virtual extern SGCell get_Cell([System.Runtime.InteropServices.InAttribute()] int RowKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ColKey, [System.Runtime.InteropServices.InAttribute()] sgCellKind CellKind = sgCellKind.sgCellStandard);
        
        /// <summary>
        /// Looks up a cell by two integer positions instead of a key pair. Unlike get_Cell it has
        /// no cell-kind argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(140)]
        public virtual extern SGCell get_CellAt([System.Runtime.InteropServices.InAttribute()] int RowPosition, [System.Runtime.InteropServices.InAttribute()] int ColPosition);
        
        /// <summary>
        /// Returns the cell content as an IPictureDisp from the stdole library. The cell is
        /// addressed by the same row-key and column-key pair as get_Cell.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IPictureDisp")]
        [System.Runtime.InteropServices.DispIdAttribute(121)]
        public virtual extern stdole.IPictureDisp get_CellAsPicture([System.Runtime.InteropServices.InAttribute()] int RowKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ColKey);
        
        /// <summary>
        /// Dispatch id -552 is the standard OLE id for a control's About box, so containers that
        /// invoke that id directly reach this method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        public virtual extern void AboutBox();
        
        /// <summary>
        /// Takes no arguments and returns nothing, so the only sign of failure a caller gets is the
        /// exception the interop layer raises.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(300)]
        public virtual extern void ReBind();
        
        /// <summary>
        /// Returns a row bookmark as a VARIANT, which arrives as a plain object. It can be handed
        /// back to MoveRelative, whose Bookmark parameter is also marshalled as a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(301)]
        public virtual extern object RowBookmark([System.Runtime.InteropServices.InAttribute()] int RowPosition);
        
        /// <summary>
        /// Repaints one row chosen by position. RedrawCol and RedrawCell follow the same
        /// position-based pattern for a column and a single cell.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(302)]
        public virtual extern void RedrawRow([System.Runtime.InteropServices.InAttribute()] int RowPosition);
        
        /// <summary>
        /// Column counterpart of RedrawRow, taking a position rather than a string column key.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(303)]
        public virtual extern void RedrawCol([System.Runtime.InteropServices.InAttribute()] int ColPosition);
        
        /// <summary>
        /// GridSection is optional, so Redraw() with no argument sends sgRedrawAll from the call
        /// site.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(304)]
        public virtual extern void Redraw([System.Runtime.InteropServices.InAttribute()] sgGridRedrawCode GridSection = sgGridRedrawCode.sgRedrawAll);
        
        /// <summary>
        /// Has no inputs, so its effect depends entirely on state held inside the COM object at the
        /// time of the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(305)]
        public virtual extern void Update();
        
        /// <summary>
        /// Returns a VARIANT bookmark like RowBookmark, but selects the row by an integer key
        /// instead of a position. The same number passed to both methods need not name the same
        /// row.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(306)]
        public virtual extern object KeyBookmark([System.Runtime.InteropServices.InAttribute()] int RowKey);
        
        /// <summary>
        /// Both coordinates are integer positions, in the same row-then-column order as get_CellAt.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(307)]
        public virtual extern void RedrawCell([System.Runtime.InteropServices.InAttribute()] int RowPosition, [System.Runtime.InteropServices.InAttribute()] int ColPosition);
        
        /// <summary>
        /// Takes no arguments, so what it acts on must come from state held in the grid. Its effect
        /// therefore depends on the calls made before it, such as MoveToRowKey.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(308)]
        public virtual extern void Delete();
        
        /// <summary>
        /// Expand is optional; omitting it sends sgExpandGroups.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(309)]
        public virtual extern void RefreshGroups([System.Runtime.InteropServices.InAttribute()] sgExpand Expand = sgExpand.sgExpandGroups);
        
        /// <summary>
        /// Levels is a short, so values outside -32768 to 32767 need an explicit cast. Omitting it
        /// sends -1, and the grid alone interprets that value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(310)]
        public virtual extern void ExpandAll([System.Runtime.InteropServices.InAttribute()] short Levels = -1);
        
        /// <summary>
        /// Uses the same short Levels parameter and -1 default as ExpandAll, applied to one row
        /// chosen by key.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(311)]
        public virtual extern void ExpandRow([System.Runtime.InteropServices.InAttribute()] int RowKey, [System.Runtime.InteropServices.InAttribute()] short Levels = -1);
        
        /// <summary>
        /// Counterpart of ExpandAll; it takes no level argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(312)]
        public virtual extern void CollapseAll();
        
        /// <summary>
        /// Counterpart of ExpandRow for one row chosen by key; it has no Levels argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(313)]
        public virtual extern void CollapseRow([System.Runtime.InteropServices.InAttribute()] int RowKey);
        
        /// <summary>
        /// Sorts between two row positions. The params array lets callers append any number of
        /// further arguments, which are passed on together. The compiler checks neither their count
        /// nor their types, so mistakes show up only as failures from the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(314)]
        public virtual extern void Sort([System.Runtime.InteropServices.InAttribute()] int RowPosStart, [System.Runtime.InteropServices.InAttribute()] int RowPosEnd, [System.Runtime.InteropServices.InAttribute()] params object[] parameters);
        
        /// <summary>
        /// Addresses the cell by the same row-key and column-key pair as get_Cell.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(315)]
        public virtual extern void EnsureCellVisible([System.Runtime.InteropServices.InAttribute()] int RowKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ColKey);
        
        /// <summary>
        /// Returns the layout as a BSTR in the requested sgLayoutFormat. LoadLayoutString takes a
        /// string and the same format type on the reading side.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(316)]
        public virtual extern string GetLayoutString([System.Runtime.InteropServices.InAttribute()] sgLayoutFormat Format);
        
        /// <summary>
        /// The three layout loaders differ only in the source: a file path, a URL, or a string in
        /// memory. Each takes an sgLayoutFormat, and the path is passed as a BSTR for the COM
        /// object to open.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(317)]
        public virtual extern void LoadLayoutFromFile([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FilePath, [System.Runtime.InteropServices.InAttribute()] sgLayoutFormat Format);
        
        /// <summary>
        /// The URL is passed through unchanged as a BSTR; any fetching happens inside the COM
        /// object, not in managed code.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(318)]
        public virtual extern void LoadLayoutFromURL([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileURL, [System.Runtime.InteropServices.InAttribute()] sgLayoutFormat Format);
        
        /// <summary>
        /// In-memory counterpart of LoadLayoutFromFile, reading from the LayoutString argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(319)]
        public virtual extern void LoadLayoutString([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string LayoutString, [System.Runtime.InteropServices.InAttribute()] sgLayoutFormat Format);
        
        /// <summary>
        /// Writes grid data to a file. Flags, CellSeparator and RowSeparator are optional and fixed
        /// at each call site, so ExportData(path, format) sends sgExportDefault and a comma as the
        /// cell separator.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(320)]
        public virtual extern void ExportData([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FilePath, [System.Runtime.InteropServices.InAttribute()] sgDataFormat DataFormat, [System.Runtime.InteropServices.InAttribute()] sgExportFlag Flags = sgExportFlag.sgExportDefault, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CellSeparator = ",", [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RowSeparator = "");
        
        /// <summary>
        /// Takes the same arguments and defaults as ExportData minus the path, and returns the
        /// exported text instead of writing a file.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(321)]
        public virtual extern string ExportDataString([System.Runtime.InteropServices.InAttribute()] sgDataFormat DataFormat, [System.Runtime.InteropServices.InAttribute()] sgExportFlag Flags = sgExportFlag.sgExportDefault, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CellSeparator = ",", [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RowSeparator = "");
        
        /// <summary>
        /// Input counterpart of ExportData, with the same sgDataFormat and separator defaults but
        /// no Flags argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(322)]
        public virtual extern void ImportData([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FilePath, [System.Runtime.InteropServices.InAttribute()] sgDataFormat DataFormat, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CellSeparator = ",", [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RowSeparator = "");
        
        /// <summary>
        /// Reads from the Data string instead of a file path, with the same separator defaults as
        /// ImportData.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(323)]
        public virtual extern void ImportDataString([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Data, [System.Runtime.InteropServices.InAttribute()] sgDataFormat DataFormat, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CellSeparator = ",", [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RowSeparator = "");
        
        /// <summary>
        /// Writes rows as HTML to a file. FirstRowPos and RowCount default to -1 and are passed on
        /// as given, while HTMLTemplate and Flags are optional like the other export settings.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(324)]
        public virtual extern void ExportHTML([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FilePath, [System.Runtime.InteropServices.InAttribute()] int FirstRowPos = -1, [System.Runtime.InteropServices.InAttribute()] int RowCount = -1, [System.Runtime.InteropServices.InAttribute()] sgExportFlag Flags = sgExportFlag.sgExportDefault, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string HTMLTemplate = "");
        
        /// <summary>
        /// String-returning form of ExportHTML, with the same optional row range, flags and
        /// template.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(325)]
        public virtual extern string ExportHTMLString([System.Runtime.InteropServices.InAttribute()] int FirstRowPos = -1, [System.Runtime.InteropServices.InAttribute()] int RowCount = -1, [System.Runtime.InteropServices.InAttribute()] sgExportFlag Flags = sgExportFlag.sgExportDefault, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string HTMLTemplate = "");
        
        /// <summary>
        /// X and Y carry the stdole container-coordinate aliases, which is why they are floats
        /// rather than integer pixels.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(326)]
        public virtual extern sgGridHitTest HitTest([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_CONTAINER")] float X, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_CONTAINER")] float Y);
        
        /// <summary>
        /// Besides returning the hit area, writes the row key, column key and cell kind under the
        /// point back into the three ref arguments. Each is marked In and Out, so the caller's
        /// current values are also sent in. C# also requires the variables to be assigned before
        /// the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(342)]
        public virtual extern sgGridHitTest HitTestEx([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_CONTAINER")] float X, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_CONTAINER")] float Y, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int RowKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string ColKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref sgCellKind CellKind);
        
        /// <summary>
        /// Reports the topmost object at the point through TopMostObject, a ref VARIANT. The
        /// managed type of what comes back depends on the grid, so callers must test it before
        /// casting.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(327)]
        public virtual extern sgGridHitTest HitTestObject([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_CONTAINER")] float X, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_CONTAINER")] float Y, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object TopMostObject);
        
        /// <summary>
        /// Takes no arguments; the whole load is carried out inside one COM call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(328)]
        public virtual extern void LoadAllRecords();
        
        /// <summary>
        /// Scrolls by row and column counts rather than to an absolute position; the counts are
        /// passed unchanged.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(329)]
        public virtual extern void Scroll([System.Runtime.InteropServices.InAttribute()] int RowCount, [System.Runtime.InteropServices.InAttribute()] int ColCount);
        
        /// <summary>
        /// The four parameterless Move methods act on the grid's current position. MoveNext and
        /// MovePrevious therefore depend on where earlier calls left it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(330)]
        public virtual extern void MoveFirst();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(331)]
        public virtual extern void MoveLast();
        
        /// <summary>
        /// Moves by Rows, starting from Bookmark. Any managed object is marshalled as a VARIANT, so
        /// a value that did not come from RowBookmark or KeyBookmark compiles and fails only inside
        /// the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(332)]
        public virtual extern void MoveRelative([System.Runtime.InteropServices.InAttribute()] int Rows, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Bookmark);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(333)]
        public virtual extern void MoveNext();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(334)]
        public virtual extern void MovePrevious();
        
        /// <summary>
        /// Moves straight to the row with the given key, the key-based alternative to the relative
        /// Move methods.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(335)]
        public virtual extern void MoveToRowKey([System.Runtime.InteropServices.InAttribute()] int RowKey);
        
        /// <summary>
        /// Builds a range from a type and four integer bounds given as Left, Top, Right, Bottom.
        /// This is column-first order, unlike the row-then-column order of get_CellAt and
        /// RedrawCell.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(336)]
        public virtual extern SGRange CreateRange([System.Runtime.InteropServices.InAttribute()] sgRangeType Type, [System.Runtime.InteropServices.InAttribute()] int Left, [System.Runtime.InteropServices.InAttribute()] int Top, [System.Runtime.InteropServices.InAttribute()] int Right, [System.Runtime.InteropServices.InAttribute()] int Bottom);
        
        /// <summary>
        /// Acts on one row chosen by key, whereas ReBind takes no row argument at all.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(337)]
        public virtual extern void RefetchRow([System.Runtime.InteropServices.InAttribute()] int RowKey);
        
        /// <summary>
        /// Takes the first and last column positions of the span to size.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(339)]
        public virtual extern void AutoSizeColumns([System.Runtime.InteropServices.InAttribute()] int FirstColPos, [System.Runtime.InteropServices.InAttribute()] int LastColPos);
        
        /// <summary>
        /// Row counterpart of AutoSizeColumns, with the span given as first and last row positions.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(340)]
        public virtual extern void AutoSizeRows([System.Runtime.InteropServices.InAttribute()] int FirstRowPos, [System.Runtime.InteropServices.InAttribute()] int LastRowPos);
        
        /// <summary>
        /// Has no arguments, so what is dragged comes from the grid's own state.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(341)]
        public virtual extern void OLEDrag();
        
        /// <summary>
        /// Takes the array as a VARIANT, so any managed array COM can represent can be passed.
        /// RowDim, ColDim, PageDim and CurrPage are optional; omitting them sends 1, 0, -1 and 0.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(338)]
        public virtual extern void LoadArray([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Array, [System.Runtime.InteropServices.InAttribute()] int RowDim = 1, [System.Runtime.InteropServices.InAttribute()] int ColDim = 0, [System.Runtime.InteropServices.InAttribute()] int PageDim = -1, [System.Runtime.InteropServices.InAttribute()] int CurrPage = 0);
        
        /// <summary>
        /// Sends a message id with two VARIANT payloads. Their types are not checked by the
        /// compiler, and their meaning depends on MessageID.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(343)]
        public virtual extern void PostMessage([System.Runtime.InteropServices.InAttribute()] int MessageID, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Data1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Data2);
        
        /// <summary>
        /// Takes no arguments and acts on whatever edit state the grid currently holds.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(344)]
        public virtual extern void CancelEdit();
        
        /// <summary>
        /// A TypeLibFuncAttribute value of 64 is the FHidden flag, so type-library browsers hide
        /// this member. ReservedM3 to ReservedM5 carry the same flag on the next dispatch ids.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [System.Runtime.InteropServices.DispIdAttribute(345)]
        public virtual extern void ReservedM2();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [System.Runtime.InteropServices.DispIdAttribute(346)]
        public virtual extern void ReservedM3();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [System.Runtime.InteropServices.DispIdAttribute(347)]
        public virtual extern void ReservedM4();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(64)))]
        [System.Runtime.InteropServices.DispIdAttribute(348)]
        public virtual extern void ReservedM5();
        
        /// <summary>
        /// The let_ form assigns the font by value, which is the COM property-put, not the
        /// by-reference put used for object properties. DispId 20 ties it to the heading-font
        /// property.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        public virtual extern void let_HeadingFont([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IFontDisp")] stdole.IFontDisp Res);
        
        /// <summary>
        /// Same by-value font assignment as let_HeadingFont, for the property at dispatch id 48.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(48)]
        public virtual extern void let_Font([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IFontDisp")] stdole.IFontDisp Res);
        
        /// <summary>
        /// Takes a Row argument without the Key or Position suffix used by the other row
        /// parameters, and returns the COM boolean as a bool.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(65)]
        public virtual extern bool get_IsRowVisible([System.Runtime.InteropServices.InAttribute()] int Row);
        
        /// <summary>
        /// Setter half of an indexed property that shares dispatch id 142 with get_ValueEx. The
        /// value comes last as Res, a VARIANT, after the RowKey and ColIndex indices. The column
        /// here is an integer index, not the string ColKey that get_Cell uses.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(142)]
        public virtual extern void set_ValueEx([System.Runtime.InteropServices.InAttribute()] int RowKey, [System.Runtime.InteropServices.InAttribute()] int ColIndex, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Res);
        
        /// <summary>
        /// Getter half of the same property; the VARIANT arrives as an object that callers must
        /// cast to the type they expect.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(142)]
        public virtual extern object get_ValueEx([System.Runtime.InteropServices.InAttribute()] int RowKey, [System.Runtime.InteropServices.InAttribute()] int ColIndex);
    }
    
    /// <summary>
    /// Wraps one group heading, and its calls are forwarded to the COM object the same way as the
    /// grid's.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("35B30F04-3496-11D3-B734-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public class SGGroupHeadingClass : IsgGroupHeading, SGGroupHeading {
        
        /// <summary>
        /// Levels follows the same short type and -1 default as ExpandAll and ExpandRow on the
        /// grid.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        public virtual extern void Expand([System.Runtime.InteropServices.InAttribute()] short Levels = -1);
        
        /// <summary>
        /// Counterpart of Expand; it takes no level argument.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        public virtual extern void Collapse();
    }
    
    /// <summary>
    /// Wraps the group-heading collection and implements IEnumerable, so it can be used in foreach.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("35B30F05-3496-11D3-B734-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public class SGGroupHeadingsClass : IsgGroupHeadings, SGGroupHeadings, System.Collections.IEnumerable {
        
        /// <summary>
        /// Dispatch id -4 is the standard COM id for producing an enumerator. The custom marshaler
        /// turns the COM enumerator into a managed IEnumerator, and a TypeLibFunc value of 65
        /// combines the hidden and restricted flags.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, " +
            "CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f1" +
            "1d50a3a")]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(65)))]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Takes the same integer row key as the grid's key-based methods, not a position.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        public virtual extern void RemoveGroup([System.Runtime.InteropServices.InAttribute()] int RowKey);
    }
}
