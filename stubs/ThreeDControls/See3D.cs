// Stands in for the 3D viewer ActiveX control (CLSID B6D52D18-B5B9-40FA-AA79-1D9B867F4662), the
// ocx behind AxThreeD.AxSee3D. Nothing is rendered: it keeps what the program passes (the block
// grid, the block values, the sample points, the elevation grids, the GIS layers, the titles), hands out the view and
// the other viewer objects keeping their values, saves and loads views, and raises NeedArrays,
// NeedValueAndIncludeArrays or NeedValueArray when it lacks block values to show (after a new
// grid, or when asked to update the plot).
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ActiveXStandIn;
using ThreeD;

namespace ThreeDControls
{
    /// <summary>The class created for the viewer's CLSID: a proxy to a <see cref="See3DControl"/>,
    /// castable to the viewer's interfaces.</summary>
    [Guid("B6D52D18-B5B9-40FA-AA79-1D9B867F4662"), ByNameProxy(typeof(See3DControl), typeof(_See3D))]
    public class See3DStandIn : ContextBoundObject
    {
    }

    /// <summary>The _See3D members the program reaches, by name.</summary>
    public class See3DControl : StandInControl
    {
        private readonly PictureBox picture = new PictureBox();
        private readonly View3D view;
        private readonly BlockGrid grid = new BlockGrid();
        private readonly ElevationGridList elevationGrids = new ElevationGridList();
        private readonly NoGrids valueGrids = new NoGrids();
        private readonly PointGroupList pointGroups = new PointGroupList();
        private readonly GISLayers gisLayers = new GISLayers();
        private Array values, include, remediation;
        private string mainTitle = "";

        public See3DControl()
        {
            view = new View3D(this);
            picture.Dock = DockStyle.Fill;
            Controls.Add(picture);
        }

        public object pbxToDrawOn => picture;

        public CView3D getCView3D() => ByName.Wrap<CView3D>(view);
        public clsGISStructurePrints getClsGISLayers => ByName.Wrap<clsGISStructurePrints>(gisLayers);
        public CThreeDGrid getCThreeDGrid() => ByName.Wrap<CThreeDGrid>(grid);
        public CElevationGrids getCElevationGrids() => ByName.Wrap<CElevationGrids>(elevationGrids);
        public CValueGrid2Ds getCValueGrid2Ds() => ByName.Wrap<CValueGrid2Ds>(valueGrids);
        public PointGroups getPointGroups() => ByName.Wrap<PointGroups>(pointGroups);
        public PointGroup getPointGroup(ref string groupName) => ByName.Wrap<PointGroup>(pointGroups.Find(groupName));

        /// <summary>The largest point size offered: points are not drawn here, so sizes 1 to 10.</summary>
        public float getMaximumPointSize() => 10;

        /// <summary>Blocks and isosurfaces need block values.</summary>
        public bool blocksAndIsosurfaceEnabled => values != null;

        public string Maintitle { get => mainTitle; set => mainTitle = value ?? ""; }
        public string Subtitle { get; set; } = "";
        public string XAxisTitle { get; set; } = "";
        public string YAxisTitle { get; set; } = "";
        public string ZAxisTitle { get; set; } = "";

        public void setToViewDBMode(ref IHasDBForSavingViews whohasDBForSavingViews, ref bool ensureTableAndColumnsExist)
        {
            view.setToViewDBMode(ref whohasDBForSavingViews, ref ensureTableAndColumnsExist);
        }

        // ---- What is shown ----

        /// <summary>A new block grid: the values of the old one no longer fit, so they are asked for.</summary>
        public void setupGrid(ref int numberXValues, ref int numberYValues, ref double xBegin, ref double yBegin, ref double xDelta, ref double yDelta, ref Array zvalues, ref double dMintoView, ref double dMaxtoView, ref bool bInterpretPositiveZasNegativeZ, ref bool bRetainCurrentView, ref bool bUpdateViewToDefault, ref double XTwiddle, ref double YTwiddle, ref double ZTwiddle)
        {
            grid.Setup(numberXValues, numberYValues, xBegin, yBegin, xDelta, yDelta, zvalues, bInterpretPositiveZasNegativeZ);
            view.SetMinandMaxValuetoViewQuietly(ref dMintoView, ref dMaxtoView);
            view.Clipping.Start(grid.xMin, grid.yMin, grid.zMin);
            if (bUpdateViewToDefault && !bRetainCurrentView) view.SetViewtoDefault();
            values = include = remediation = null;
            AskForMissingArrays();
        }

        public void PassArrays(ref Array valueArray_1D, ref Array bIncludeArray_1D, ref Array RemediationArray_1D_NotUsedIfbRemediationIsFalse)
        {
            values = valueArray_1D;
            include = bIncludeArray_1D;
            remediation = RemediationArray_1D_NotUsedIfbRemediationIsFalse;
        }

        public void PassValueAndIncludeArrays(ref Array valueArray_1D, ref Array bIncludeArray_1D)
        {
            values = valueArray_1D;
            include = bIncludeArray_1D;
        }

        public void PassValueArray(ref Array valueArray_1D)
        {
            values = valueArray_1D;
        }

        /// <summary>Asks the host for the block arrays it lacks: all of them, the values and include
        /// flags, or the values.</summary>
        private void AskForMissingArrays()
        {
            if (values == null && include == null && remediation == null) Raise<__See3D>(sink => sink.NeedArrays());
            else if (include == null) Raise<__See3D>(sink => sink.NeedValueAndIncludeArrays());
            else if (values == null) Raise<__See3D>(sink => sink.NeedValueArray());
        }

        public void deletePointGroups() => pointGroups.Clear();

        public void addPointsSpecifyInclude(ref Array X, ref Array Y, ref Array Z, ref Array Value, ref bool bTreatZAsDepth, ref Array bIncludePoint, ref string groupName)
        {
            pointGroups.Add(new PointGroupState(groupName, X, Y, Z, Value, bTreatZAsDepth, bIncludePoint));
        }

        /// <summary>An elevation grid: one added under an existing name replaces it.</summary>
        public CElevationGrid addReplaceElevationGrid(ref string gridName, ref int numberXValues, ref double xBegin, ref double x_Delta, ref int numberYValues, ref double yBegin, ref double y_Delta, ref Array elevationData_2D, ref int theColor, ref bool updateDisplayNow)
        {
            var grid = new ElevationGridState(gridName, numberXValues, xBegin, x_Delta, numberYValues, yBegin, y_Delta, elevationData_2D, theColor);
            elevationGrids.Add(grid);
            if (updateDisplayNow) picture.Invalidate();
            return ByName.Wrap<CElevationGrid>(grid);
        }

        public clsGISStructurePrint AddGISLayer(ref clsGISStructurePrint clsGIS, ref string Key, ref bool bReDrawImmediatelY)
        {
            gisLayers.Add(Key, clsGIS);
            return clsGIS;
        }

        // ---- Commands of the options form; nothing is drawn, so they change only what is kept ----

        public void v5doUpdatePlot()
        {
            AskForMissingArrays();
            picture.Invalidate();
        }

        public void v5doFontScaleChange(ref double dNewFontScaleFactor) => view.Text.dFontScaleFactor = dNewFontScaleFactor;
        public void v5doNewNumberDigits(ref int NewNumberDigits) => view.NumberDigitsforLabels = NewNumberDigits;
        public void v5doShowViewOfView() { }
        public void v5doHideViewOfView() { }
        public void v5doBumpUpIsoLevel() { }
        public void v5doBumpDownIsoLevel() { }
        public void v5doZoomIn() { }
        public void v5doZoomOut() { }
        public void v5doChangeBackgroundColor() { }
        public void v5doTitleFontChange(ref string strFontName, ref bool bFontBold, ref bool bFontItalic, ref int FontSize, ref bool bUnderline) { }
        public void v5doFontColorChange(ref int theColor) { }
        public void v5doCopytoClipBoard() { }
        public void v5doSaveImagetoFile() { }
        public void v5doPrintPicture() { }

        // ---- Saved views ----

        public string getViewPropertiesInString(ref string comment) => Saved(comment).saveToString();

        public void saveViewPropertiesToFile(ref string FileName, ref string comment)
        {
            Saved(comment).saveToFile(ref FileName);
        }

        public CViewSaver getViewSaverFromFile(ref string FileName)
        {
            var saver = new ViewSaverStandIn();
            saver.loadFromFile(ref FileName);
            return saver;
        }

        public void loadViewPropertiesFromFile(ref string FileName)
        {
            CViewSaver saver = getViewSaverFromFile(ref FileName);
            loadPropertiesFromSaver(ref saver);
        }

        public void loadPropertiesFromSaver(ref CViewSaver CViewSaver)
        {
            foreach (string title in new[] { "Maintitle", "XAxisTitle", "YAxisTitle", "ZAxisTitle" })
            {
                string key = "See3D." + title, current = Title(title);
                string value = CViewSaver.getStringValue(ref key, ref current);
                if (title == "Maintitle") mainTitle = value;
                else GetType().GetProperty(title).SetValue(this, value, null);
            }
            view.Load(CViewSaver, "CView3D.");
        }

        private ViewSaverStandIn Saved(string comment)
        {
            var saver = new ViewSaverStandIn();
            foreach (string title in new[] { "Maintitle", "XAxisTitle", "YAxisTitle", "ZAxisTitle" })
            {
                string key = "See3D." + title, value = Title(title);
                saver.saveStringValue(ref key, ref value);
            }
            view.Save(saver, "CView3D.");
            saver.Stamp(comment);
            return saver;
        }

        private string Title(string title) => title == "Maintitle" ? mainTitle : (string)GetType().GetProperty(title).GetValue(this, null);
    }

    /// <summary>The block grid (CThreeDGrid): nx by ny blocks from (xBegin, yBegin), between the
    /// given z levels; depths are taken downward when asked.</summary>
    public class BlockGrid
    {
        private bool zNegated;
        private boxCutProps box;

        public double xMin { get; private set; }
        public double yMin { get; private set; }
        public double zMin { get; private set; }
        public double xWidth { get; private set; }
        public double yWidth { get; private set; }
        public double zWidth { get; private set; }
        public bool useBoxChairCut { get; set; }
        public bool useBoxCutWithIsosurfaceShells { get; set; }

        internal void Setup(int nx, int ny, double xBegin, double yBegin, double xDelta, double yDelta, Array zLevels, bool positiveZIsNegative)
        {
            double low = double.MaxValue, high = double.MinValue;
            foreach (object z in zLevels)
            {
                double level = positiveZIsNegative ? -Convert.ToDouble(z) : Convert.ToDouble(z);
                low = Math.Min(low, level);
                high = Math.Max(high, level);
            }
            if (zLevels.Length == 0) low = high = 0;
            xMin = xBegin;
            yMin = yBegin;
            zMin = low;
            xWidth = nx * xDelta;
            yWidth = ny * yDelta;
            zWidth = high - low;
            zNegated = positiveZIsNegative;
            box = new boxCutProps { box_XMin = xMin, box_XMax = xMin + xWidth, box_YMin = yMin, box_YMax = yMin + yWidth, box_ZMin = zMin, box_ZMax = zMin + zWidth };
        }

        public double minimumXHingeValue => xMin;
        public double maximumXHingeValue => xMin + xWidth;
        public double minimumYHingeValue => yMin;
        public double maximumYHingeValue => yMin + yWidth;
        public double minimumZHingeValue => zMin;
        public double maximumZHingeValue => zMin + zWidth;

        public bool getBInterpretedPositiveZasNegativeZDuringSetup() => zNegated;

        public boxCutProps getBoxProps() => box;

        public double getMaximumBoxCutLength(ref enmDimension whichDim)
        {
            return whichDim == enmDimension.X_dim ? xWidth : whichDim == enmDimension.Y_dim ? yWidth : zWidth;
        }
    }

    /// <summary>2D value grids (CValueGrid2Ds): the program adds none, so the list stays empty.</summary>
    public class NoGrids
    {
        public void getGridNames(ref Array gridNames) => gridNames = new[] { "" };
        public object getGrid(ref string gridName) => null;
        public void deleteGrid(ref string gridName) { }
    }

    /// <summary>An elevation grid (CElevationGrid): values over nx by ny points from (xBegin,
    /// yBegin), with the colour (OLE), transparency (0 to 1) and visibility the options form sets.</summary>
    public class ElevationGridState
    {
        private bool visible = true;

        public ElevationGridState(string name, int nx, double xBegin, double xDelta, int ny, double yBegin, double yDelta, Array values, int color)
        {
            gridName = name;
            NumberX = nx;
            XBegin = xBegin;
            XDelta = xDelta;
            NumberY = ny;
            YBegin = yBegin;
            YDelta = yDelta;
            Values = values;
            theColor = color;
        }

        public string gridName { get; set; }
        public int NumberX { get; }
        public double XBegin { get; }
        public double XDelta { get; }
        public int NumberY { get; }
        public double YBegin { get; }
        public double YDelta { get; }
        public Array Values { get; }
        public int theColor { get; set; }
        public double transparency { get; set; }

        public bool getIsVisible() => visible;
        public void setIsVisible(ref bool @bool) => visible = @bool;
    }

    /// <summary>The elevation grids (CElevationGrids), by name.</summary>
    public class ElevationGridList
    {
        private readonly List<ElevationGridState> grids = new List<ElevationGridState>();

        internal void Add(ElevationGridState grid)
        {
            grids.Remove(Find(grid.gridName));
            grids.Add(grid);
        }

        private ElevationGridState Find(string name) => grids.Find(g => string.Equals(g.gridName, name, StringComparison.OrdinalIgnoreCase));

        /// <summary>The grids' names, from index 1 (index 0 is left empty).</summary>
        public void getGridNames(ref Array gridNames)
        {
            var names = new List<string> { "" };
            foreach (ElevationGridState g in grids) names.Add(g.gridName);
            gridNames = names.ToArray();
        }

        public object getGrid(ref string gridName) => ByName.Wrap<CElevationGrid>(Find(gridName));

        public void deleteGrid(ref string gridName) => grids.Remove(Find(gridName));
    }

    /// <summary>A group of sample points with its drawing options (PointGroup).</summary>
    public class PointGroupState
    {
        private bool drawBoreline, visible = true, transparencyBasedOnValue;

        public PointGroupState(string name, Array x, Array y, Array z, Array values, bool zIsDepth, Array include)
        {
            Name = name;
            X = x;
            Y = y;
            Z = z;
            Values = values;
            ZIsDepth = zIsDepth;
            Include = include;
        }

        public string Name { get; }
        public Array X { get; }
        public Array Y { get; }
        public Array Z { get; }
        public Array Values { get; }
        public bool ZIsDepth { get; }
        public Array Include { get; }
        public int PointSize_Pixels { get; set; } = 1;

        public bool getDrawBoreline() => drawBoreline;
        public void setDrawBoreline(ref bool inData) => drawBoreline = inData;
        public bool getIsVisible() => visible;
        public void setIsVisible(ref bool @bool) => visible = @bool;
        public bool getTransparencyBasedOnValue() => transparencyBasedOnValue;
        public void setTransparencyBasedOnValue(ref bool inData) => transparencyBasedOnValue = inData;
    }

    /// <summary>The point groups (PointGroups); a group added under an existing name replaces it.</summary>
    public class PointGroupList
    {
        private readonly List<PointGroupState> groups = new List<PointGroupState>();

        internal void Add(PointGroupState group)
        {
            groups.Remove(Find(group.Name));
            groups.Add(group);
        }

        internal void Clear() => groups.Clear();

        internal PointGroupState Find(string name) => groups.Find(g => string.Equals(g.Name, name, StringComparison.OrdinalIgnoreCase));

        /// <summary>The groups' names, from index 1 (index 0 is left empty).</summary>
        public void getGroupNames(ref Array groupNames)
        {
            var names = new List<string> { "" };
            foreach (PointGroupState g in groups) names.Add(g.Name);
            groupNames = names.ToArray();
        }
    }

    /// <summary>The GIS layers shown with the blocks (clsGISStructurePrints), by key.</summary>
    public class GISLayers
    {
        private readonly List<KeyValuePair<string, clsGISStructurePrint>> layers = new List<KeyValuePair<string, clsGISStructurePrint>>();

        internal void Add(string key, clsGISStructurePrint layer)
        {
            layers.RemoveAll(l => l.Key == key);
            layers.Add(new KeyValuePair<string, clsGISStructurePrint>(key, layer));
        }

        public void RemoveGISLayerIfThere(ref clsGISStructurePrint clsGIS)
        {
            clsGISStructurePrint layer = clsGIS;
            layers.RemoveAll(l => ReferenceEquals(l.Value, layer));
        }
    }
}
