// Part of the stand-in for the 3D viewer: the view (CView3D) and its parts, plain objects that
// keep the values the program sets and reads; a saved view is these values in a CViewSaver. The
// views table in the workspace (named by the IHasDBForSavingViews helper) holds one row per
// saved view.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using ActiveXStandIn;
using ThreeD;

namespace ThreeDControls
{
    /// <summary>Writes and reads the simple public properties of a view part as saver values.</summary>
    internal static class Persist
    {
        private const string Missing = "\u0001";

        public static void Save(object part, _CViewSaver saver, string prefix)
        {
            foreach (PropertyInfo p in Simple(part))
            {
                string key = prefix + p.Name;
                string value = Convert.ToString(p.GetValue(part, null), CultureInfo.InvariantCulture);
                saver.saveStringValue(ref key, ref value);
            }
        }

        public static void Load(object part, _CViewSaver saver, string prefix)
        {
            foreach (PropertyInfo p in Simple(part))
            {
                string key = prefix + p.Name;
                string missing = Missing;
                string value = saver.getStringValue(ref key, ref missing);
                if (value == Missing) continue;
                Type type = p.PropertyType;
                p.SetValue(part, type.IsEnum ? Enum.Parse(type, value) : Convert.ChangeType(value, type, CultureInfo.InvariantCulture), null);
            }
        }

        private static IEnumerable<PropertyInfo> Simple(object part)
        {
            foreach (PropertyInfo p in part.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly))
            {
                Type type = p.PropertyType;
                if (p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0 && (type.IsPrimitive || type.IsEnum || type == typeof(string)))
                    yield return p;
            }
        }
    }

    /// <summary>The view: what is shown and how (CView3D).</summary>
    public class View3D
    {
        private readonly See3DControl see3D;
        private readonly ClippingPlanes clipping = new ClippingPlanes();
        private readonly Rotation rotation = new Rotation();
        private readonly Shift translation = new Shift(0);
        private readonly Shift scaling = new Shift(1);
        private readonly Perspective perspective = new Perspective();
        private readonly PointRange pointRange = new PointRange();
        private readonly ShellOptions singleShell = new ShellOptions();
        private readonly ShellOptions multipleShells = new ShellOptions();
        private readonly ShellOptions borderShells = new ShellOptions();
        private readonly Text3D text = new Text3D();
        private View3D viewOfView;
        private IHasDBForSavingViews viewsHolder;

        public View3D(See3DControl see3D)
        {
            this.see3D = see3D;
            Alpha_for_Transparency = 1;
            NumberTimesTextureHeightFitsinBoundingCube = 1;
            NumberTimesTextureWidthFitsinBoundingCube = 1;
        }

        public double Alpha_for_Transparency { get; set; }
        public bool bAutoUpdateZFar { get; set; }
        public bool bDrawCubesWhenMoving { get; set; }
        public bool bDrawGISMapWhenMoving { get; set; }
        public bool bDrawIsoSurface { get; set; }
        public bool bShowMirrors { get; set; }
        public bool bSyncPointRangeWithIsosurfaceLevel { get; set; }
        public bool bTransparencyDependsonValue { get; set; }
        public enmShellMode currentShellMode { get; set; }
        public double dLevelToHitIfDrawingIsoSurface { get; set; }
        public enmPlane enmWhichPlaneToPasteTextureOn { get; set; }
        // The options offer 1 to this many shells, and a shell option starts at 1 shell.
        public int maximumNumberOfShells { get; set; } = 10;
        public double MinimumValuetoView { get; set; }
        public double MaximumValuetoView { get; set; }
        public int NumberDigitsforLabels { get; set; }
        public int NumberTimesMirrorsReflect { get; set; }
        public double NumberTimesTextureHeightFitsinBoundingCube { get; set; }
        public double NumberTimesTextureWidthFitsinBoundingCube { get; set; }
        public double XAxisMinimum { get; set; }
        public double YAxisMinimum { get; set; }
        public double ZAxisMinimum { get; set; }
        public double XAxisMaximum { get; set; }
        public double YAxisMaximum { get; set; }
        public double ZAxisMaximum { get; set; }
        public int XAxisNumberTicks { get; set; }
        public int YAxisNumberTicks { get; set; }
        public int ZAxisNumberTicks { get; set; }

        public CClippingPlaneInfo clipPlaneInfo => ByName.Wrap<CClippingPlaneInfo>(clipping);
        public CShellOptions cShellOptions_ForSingleIsoSurfaceIntersectionWithBoundary => ByName.Wrap<CShellOptions>(singleShell);
        public CShellOptions cShellOptions_MultipleShells => ByName.Wrap<CShellOptions>(multipleShells);
        public CShellOptions cShellOptions_BorderShellLevels => ByName.Wrap<CShellOptions>(borderShells);

        /// <summary>The view that shows this view (the small view of the view).</summary>
        public CView3D CView3DforViewofView => ByName.Wrap<CView3D>(viewOfView ?? (viewOfView = new View3D(see3D)));

        public See3D getSee3D() => ByName.Wrap<See3D>(see3D);
        public CRotation getCRotation() => ByName.Wrap<CRotation>(rotation);
        public CTranslation getCTranslation() => ByName.Wrap<CTranslation>(translation);
        public CScaling getCScaling() => ByName.Wrap<CScaling>(scaling);
        public CPerspective getCPerspective() => ByName.Wrap<CPerspective>(perspective);
        public CPointRange getCPointRangeOptions() => ByName.Wrap<CPointRange>(pointRange);
        public clsText3DOpenGL getClsText3DOpenGL() => ByName.Wrap<clsText3DOpenGL>(text);

        internal Text3D Text => text;
        internal ClippingPlanes Clipping => clipping;

        public void SetMinandMaxValuetoViewQuietly(ref double dNewMinValuetoView, ref double dNewMaxValuetoView)
        {
            MinimumValuetoView = dNewMinValuetoView;
            MaximumValuetoView = dNewMaxValuetoView;
        }

        /// <summary>Puts the view's position back: no rotation, no shift, unit scale.</summary>
        public void SetViewtoDefault()
        {
            rotation.Reset();
            translation.Reset(0);
            scaling.Reset(1);
        }

        public void Save(_CViewSaver saver, string prefix)
        {
            Persist.Save(this, saver, prefix);
            clipping.Save(saver, prefix + "Clipping.");
            Persist.Save(rotation, saver, prefix + "Rotation.");
            translation.Save(saver, prefix + "Translation.");
            scaling.Save(saver, prefix + "Scaling.");
            Persist.Save(perspective, saver, prefix + "Perspective.");
            Persist.Save(pointRange, saver, prefix + "PointRange.");
            Persist.Save(singleShell, saver, prefix + "SingleShell.");
            Persist.Save(multipleShells, saver, prefix + "MultipleShells.");
            Persist.Save(borderShells, saver, prefix + "BorderShells.");
            Persist.Save(text, saver, prefix + "Text.");
        }

        public void Load(_CViewSaver saver, string prefix)
        {
            Persist.Load(this, saver, prefix);
            clipping.Load(saver, prefix + "Clipping.");
            Persist.Load(rotation, saver, prefix + "Rotation.");
            translation.Load(saver, prefix + "Translation.");
            scaling.Load(saver, prefix + "Scaling.");
            Persist.Load(perspective, saver, prefix + "Perspective.");
            Persist.Load(pointRange, saver, prefix + "PointRange.");
            Persist.Load(singleShell, saver, prefix + "SingleShell.");
            Persist.Load(multipleShells, saver, prefix + "MultipleShells.");
            Persist.Load(borderShells, saver, prefix + "BorderShells.");
            Persist.Load(text, saver, prefix + "Text.");
        }

        // ---- Saved views in the workspace's views table ----

        public SaveViewMode currentSaveViewMode => viewsHolder == null ? SaveViewMode.Filebased : SaveViewMode.Databasebased;

        public IHasDBForSavingViews whohasDBForSavingViews => viewsHolder;

        /// <summary>Saves views in the table the holder names from now on; makes the table if asked and absent.</summary>
        public void setToViewDBMode(ref IHasDBForSavingViews whohasDBForSavingViews, ref bool ensureTableAndColumnsExist)
        {
            viewsHolder = whohasDBForSavingViews;
            if (!ensureTableAndColumnsExist) return;
            DAO.Database db = viewsHolder.getDB();
            string table = viewsHolder.getTableNameForViews();
            foreach (DAO.TableDef existing in db.TableDefs)
            {
                if (string.Equals(existing.Name, table, StringComparison.OrdinalIgnoreCase)) return;
            }
            DAO.TableDef def = db.CreateTableDef(table);
            def.Fields.Append(def.CreateField(viewsHolder.getFieldNameViewName(), DAO.DataTypeEnum.dbText, 255));
            def.Fields.Append(def.CreateField(viewsHolder.getFieldNameViewData(), DAO.DataTypeEnum.dbMemo));
            db.TableDefs.Append(def);
        }

        public bool bViewExistsInDatabase(ref string strViewName)
        {
            string name = strViewName;
            return WithView(name, rs => true, () => false);
        }

        /// <summary>The saved views' names, from index 1 (index 0 is left empty).</summary>
        public void loadViewNamesFromDatabase(ref Array returnViewNames)
        {
            var names = new List<string> { "" };
            DAO.Recordset rs = Views();
            try
            {
                for (; !rs.EOF; rs.MoveNext()) names.Add(Convert.ToString(rs.Fields[viewsHolder.getFieldNameViewName()].Value));
            }
            finally
            {
                rs.Close();
            }
            returnViewNames = names.ToArray();
        }

        /// <summary>Stores the view under its name, replacing a view of that name.</summary>
        public void saveViewDataToDatabase(ref string strViewName, ref string strData)
        {
            string name = strViewName, data = strData;
            string dataField = viewsHolder.getFieldNameViewData();
            WithView(name, rs =>
            {
                rs.Edit();
                rs.Fields[dataField].Value = data;
                rs.Update();
                return true;
            }, () =>
            {
                DAO.Recordset rs = Views();
                try
                {
                    rs.AddNew();
                    rs.Fields[viewsHolder.getFieldNameViewName()].Value = name;
                    rs.Fields[dataField].Value = data;
                    rs.Update();
                }
                finally
                {
                    rs.Close();
                }
                return true;
            });
        }

        public void deleteViewFromDatabase(ref string strViewName)
        {
            WithView(string.Copy(strViewName), rs =>
            {
                rs.Delete();
                return true;
            }, () => false);
        }

        private DAO.Recordset Views()
        {
            return viewsHolder.getDB().OpenRecordset(viewsHolder.getTableNameForViews(), DAO.RecordsetTypeEnum.dbOpenTable);
        }

        /// <summary>Runs <paramref name="found"/> on the views table positioned on the named view,
        /// or <paramref name="absent"/> when there is none.</summary>
        private bool WithView(string name, Func<DAO.Recordset, bool> found, Func<bool> absent)
        {
            string nameField = viewsHolder.getFieldNameViewName();
            DAO.Recordset rs = Views();
            try
            {
                for (; !rs.EOF; rs.MoveNext())
                {
                    if (Convert.ToString(rs.Fields[nameField].Value) == name) return found(rs);
                }
            }
            finally
            {
                rs.Close();
            }
            return absent();
        }
    }

    /// <summary>The six clip planes ax + by + cz + d = 0, each on or off and clipping one side (CClippingPlaneInfo).</summary>
    public class ClippingPlanes
    {
        private readonly double[,] planes = new double[6, 4];
        private readonly bool[] enabled = new bool[6];
        private readonly CLIP_WHICH_SIDE[] sides = { CLIP_WHICH_SIDE.LowerSide, CLIP_WHICH_SIDE.LowerSide, CLIP_WHICH_SIDE.LowerSide, CLIP_WHICH_SIDE.LowerSide, CLIP_WHICH_SIDE.LowerSide, CLIP_WHICH_SIDE.LowerSide };

        /// <summary>A new grid: the x, y and z planes (0 to 2) lie across their axis at the grid's low edge.</summary>
        internal void Start(double x, double y, double z)
        {
            double[] at = { x, y, z };
            for (int i = 0; i < 3; i++)
            {
                planes[i, 0] = planes[i, 1] = planes[i, 2] = 0;
                planes[i, i] = 1;
                planes[i, 3] = -at[i];
            }
        }

        public void set_whichSideToClip(ref CLIP_PLANES whichPlane, ref CLIP_WHICH_SIDE side) => sides[(int)whichPlane] = side;
        public CLIP_WHICH_SIDE whichSideToClip(ref CLIP_PLANES whichPlane) => sides[(int)whichPlane];

        public object setClipPlaneEnabled(ref CLIP_PLANES whichPlane, ref bool @bool)
        {
            enabled[(int)whichPlane] = @bool;
            return null;
        }

        public bool clipPlaneEnabled(ref CLIP_PLANES whichPlane) => enabled[(int)whichPlane];

        public void setPlane_a(ref CLIP_PLANES whichPlane, ref double a) => planes[(int)whichPlane, 0] = a;
        public void setPlane_b(ref CLIP_PLANES whichPlane, ref double b) => planes[(int)whichPlane, 1] = b;
        public void setPlane_c(ref CLIP_PLANES whichPlane, ref double c) => planes[(int)whichPlane, 2] = c;
        public void setPlane_d(ref CLIP_PLANES whichPlane, ref double d) => planes[(int)whichPlane, 3] = d;
        public double getPlane_a(ref CLIP_PLANES whichPlane) => planes[(int)whichPlane, 0];
        public double getPlane_b(ref CLIP_PLANES whichPlane) => planes[(int)whichPlane, 1];
        public double getPlane_c(ref CLIP_PLANES whichPlane) => planes[(int)whichPlane, 2];
        public double getPlane_d(ref CLIP_PLANES whichPlane) => planes[(int)whichPlane, 3];

        public void Save(_CViewSaver saver, string prefix)
        {
            for (int i = 0; i < 6; i++)
            {
                string key = prefix + i;
                string value = string.Join(" ", planes[i, 0].ToString("R", CultureInfo.InvariantCulture), planes[i, 1].ToString("R", CultureInfo.InvariantCulture),
                    planes[i, 2].ToString("R", CultureInfo.InvariantCulture), planes[i, 3].ToString("R", CultureInfo.InvariantCulture), enabled[i] ? "1" : "0", ((int)sides[i]).ToString(CultureInfo.InvariantCulture));
                saver.saveStringValue(ref key, ref value);
            }
        }

        public void Load(_CViewSaver saver, string prefix)
        {
            for (int i = 0; i < 6; i++)
            {
                string key = prefix + i, none = "";
                string[] v = saver.getStringValue(ref key, ref none).Split(' ');
                if (v.Length != 6) continue;
                for (int j = 0; j < 4; j++) planes[i, j] = double.Parse(v[j], CultureInfo.InvariantCulture);
                enabled[i] = v[4] == "1";
                sides[i] = (CLIP_WHICH_SIDE)int.Parse(v[5], CultureInfo.InvariantCulture);
            }
        }
    }

    /// <summary>The view's angles and their steps, in degrees (CRotation).</summary>
    public class Rotation
    {
        public double XAngle { get; set; }
        public double YAngle { get; set; }
        public double ZAngle { get; set; }
        public double XDelta { get; set; }
        public double YDelta { get; set; }
        public double ZDelta { get; set; }

        public double getXAngle_Degrees() => XAngle;
        public double getYAngle_Degrees() => YAngle;
        public double getZAngle_Degrees() => ZAngle;
        public double getXangleDelta_Degrees() => XDelta;
        public double getYAngleDelta_Degrees() => YDelta;
        public double getZAngleDelta_Degrees() => ZDelta;
        public void setXAngle_Degrees(ref double dValue) => XAngle = dValue;
        public void setYAngle_Degrees(ref double dValue) => YAngle = dValue;
        public void setZAngle_Degrees(ref double dValue) => ZAngle = dValue;
        public void setXangleDelta_Degrees(ref double dValue) => XDelta = dValue;
        public void setYAngleDelta_Degrees(ref double dValue) => YDelta = dValue;
        public void setZAngleDelta_Degrees(ref double dValue) => ZDelta = dValue;

        internal void Reset() => XAngle = YAngle = ZAngle = 0;
    }

    /// <summary>A value and the step it moves by (CValueandDiff).</summary>
    public class ValueAndDiff
    {
        public double Value { get; set; }
        public double delta { get; set; }
    }

    /// <summary>The view's shift (CTranslation) or scale (CScaling) along x, y and z.</summary>
    public class Shift
    {
        private readonly ValueAndDiff x = new ValueAndDiff(), y = new ValueAndDiff(), z = new ValueAndDiff();

        public Shift(double value)
        {
            Reset(value);
        }

        public CValueandDiff X => ByName.Wrap<CValueandDiff>(x);
        public CValueandDiff Y => ByName.Wrap<CValueandDiff>(y);
        public CValueandDiff Z => ByName.Wrap<CValueandDiff>(z);

        internal void Reset(double value) => x.Value = y.Value = z.Value = value;

        internal void Save(_CViewSaver saver, string prefix)
        {
            Persist.Save(x, saver, prefix + "X.");
            Persist.Save(y, saver, prefix + "Y.");
            Persist.Save(z, saver, prefix + "Z.");
        }

        internal void Load(_CViewSaver saver, string prefix)
        {
            Persist.Load(x, saver, prefix + "X.");
            Persist.Load(y, saver, prefix + "Y.");
            Persist.Load(z, saver, prefix + "Z.");
        }
    }

    /// <summary>The projection (CPerspective).</summary>
    public class Perspective
    {
        public double FieldofView { get; set; }
        public double Aspect { get; set; }
        public double ZNear { get; set; }
        public double ZFar { get; set; }
    }

    /// <summary>Which point values are shown (CPointRange).</summary>
    public class PointRange
    {
        public POINT_RANGE currentPointRangeOption { get; set; }
        public double currentPointRangeAtLeast { get; set; }
        public double currentPointRangeAtMost { get; set; }
        public double currentPointRangeBetween_Lower { get; set; }
        public double currentPointRangeBetween_Upper { get; set; }

        public bool setPointRangeAny_ReturnsTrueIfChanged()
        {
            bool changed = currentPointRangeOption != POINT_RANGE.POINT_RANGE_ANY;
            currentPointRangeOption = POINT_RANGE.POINT_RANGE_ANY;
            return changed;
        }

        public bool setPointRangeAtLeast_ReturnsTrueIfChanged(ref double lower)
        {
            bool changed = currentPointRangeOption != POINT_RANGE.POINT_RANGE_AT_LEAST || currentPointRangeAtLeast != lower;
            currentPointRangeOption = POINT_RANGE.POINT_RANGE_AT_LEAST;
            currentPointRangeAtLeast = lower;
            return changed;
        }

        public bool setPointRangeAtMost_ReturnsTrueIfChanged(ref double upper)
        {
            bool changed = currentPointRangeOption != POINT_RANGE.POINT_RANGE_AT_MOST || currentPointRangeAtMost != upper;
            currentPointRangeOption = POINT_RANGE.POINT_RANGE_AT_MOST;
            currentPointRangeAtMost = upper;
            return changed;
        }

        public bool setPointRangeBetween_ReturnsTrueIfChanged(ref double lower, ref double upper)
        {
            bool changed = currentPointRangeOption != POINT_RANGE.POINT_RANGE_BETWEEN || currentPointRangeBetween_Lower != lower || currentPointRangeBetween_Upper != upper;
            currentPointRangeOption = POINT_RANGE.POINT_RANGE_BETWEEN;
            currentPointRangeBetween_Lower = lower;
            currentPointRangeBetween_Upper = upper;
            return changed;
        }
    }

    /// <summary>The isosurface shells between two values (CShellOptions).</summary>
    public class ShellOptions
    {
        public double minValue { get; set; }
        public double maxValue { get; set; }
        public int numberShells { get; set; } = 1;
    }

    /// <summary>The axes' lettering (clsText3DOpenGL).</summary>
    public class Text3D
    {
        public double dFontScaleFactor { get; set; } = 1;
    }
}
