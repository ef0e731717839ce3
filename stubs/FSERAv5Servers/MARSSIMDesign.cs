// Part of the stand-in for the risk library's MARSSIM server (MARSSIMClass): the final status
// survey design of a survey unit, computed from the formulas of NUREG-1575 Rev. 1, "Multi-Agency
// Radiation Survey and Site Investigation Manual (MARSSIM)", chapter 5 (section 5.5.2):
// - WRS test (eq. 5-1): N = (Z(1-a) + Z(1-b))^2 / (3 (Pr - 0.5)^2), Pr = Phi(delta / (sigma sqrt 2)),
//   N / 2 in the survey unit and N / 2 in the reference area;
// - Sign test (eq. 5-2): N = (Z(1-a) + Z(1-b))^2 / (4 (Sign p - 0.5)^2), Sign p = Phi(delta / sigma);
//   delta = DCGLw - LBGR; N is raised by 20% and rounded up (the values of Tables 5.3 and 5.5);
// - grid spacing: L = sqrt(A / (0.866 n)) on a triangular grid, L = sqrt(A / n) on a square grid;
// - class 1, elevated measurement comparison: the grid area a = A / n takes its area factor AF from
//   the user's area factor table; DCGLemc = AF x DCGLw is the scan MDC needed. When the scan MDC is
//   above it, the area a' whose area factor is MDC / DCGLw gives n(EA) = A / a', and the larger of n
//   and n(EA) is used. The table is interpolated linearly between its rows.
// The library's design wizard is a small dialog here for the values the program's forms do not hold.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using static FSERAv5Servers.Support;

namespace FSERAv5Servers
{
    public partial class MARSSIM
    {
        // The area factor table last typed, offered again in the next design of this session.
        private static string areaFactorsTyped = "";

        /// <summary>The survey unit design: asks for DCGLw, LBGR, sigma, alpha and beta (for class 1
        /// also the scan MDC and the area factor table), then returns the number of measurements N
        /// (alSampleN; for the WRS test the survey unit's N / 2), for class 1 the number the elevated
        /// measurement comparison needs (alSampleNAlternative) and the number used (alSampleNUsed),
        /// the grid areas, the area factor and DCGLemc of the grid used, and the grid spacing
        /// (adElipGridXLength), and appends the design to the report. Class 0, 1, 2 is class 1, 2,
        /// 3; test 1 Sign, 2 WRS; grid type 0 square, otherwise triangular. abOK is False when the
        /// user cancels or the design can't be made.</summary>
        public void ShowMeTheMARSSIM(ref DAO.Database adbDataBase, ref string asContaminantSelected, ref int alTestType, ref int alClassType, ref double adSurveyArea, ref double adDCGLw, ref double adAreaFactor, ref double adDCGLemc, ref double adLBGR, ref double adSigmaValue, ref double adAlpha, ref double adBeta, ref bool abInstrumentCheckPassed, ref string asUnits, ref string asInstrumentType, ref string asInstrumentRad, ref double adMDC, ref double adGridArea, ref double adGridAreaRevised, ref double adGridAreaUsed, ref int alSampleN, ref int alSampleNAlternative, ref int alSampleNUsed, ref double adElipGridAxisLength, ref double adElipGridShape, ref double adElipGridAngle, ref double adElipGridXLength, ref double adElipGridGridType, ref double adElipGridRatio, ref double adElipGridProbability, ref string asHTMLReportDirectory, ref string asHTMLReportName, ref bool abOK)
        {
            abOK = false;
            bool classOne = alClassType == 0, wrs = alTestType == 2, square = adElipGridGridType == 0;
            string title = "MARSSIM Survey Unit Design: Class " + (alClassType + 1) + ", " + (wrs ? "Wilcoxon Rank Sum" : "Sign") + " test";
            if (!(adSurveyArea > 0))
            {
                MessageBox.Show("The survey unit has no area, so no design can be made.", title);
                return;
            }
            double dcglw = adDCGLw, lbgr = adLBGR, sigma = adSigmaValue, alpha = adAlpha, beta = adBeta, mdc = adMDC;
            string typed = areaFactorsTyped;
            double[][] table = null;
            if (!MARSSIMDesign.Ask(title, adSurveyArea, classOne, ref dcglw, ref lbgr, ref sigma, ref alpha, ref beta, ref mdc, ref typed, ref table)) return;
            areaFactorsTyped = typed;

            double area = adSurveyArea, shift = (dcglw - lbgr) / sigma, zSum = NormalQuantile(1 - alpha) + NormalQuantile(1 - beta);
            double p = NormalCdf(wrs ? shift / Math.Sqrt(2) : shift);
            double formula = zSum * zSum / ((wrs ? 3 : 4) * (p - 0.5) * (p - 0.5));
            int n = (int)Math.Ceiling(1.2 * formula / (wrs ? 2 : 1) - 1e-9);
            var rows = new List<string[]>
            {
                new[] { "Survey area (A)", Num(area) },
                new[] { "DCGLw", Num(dcglw) }, new[] { "LBGR", Num(lbgr) }, new[] { "Sigma", Num(sigma) },
                new[] { "Relative shift (DCGLw - LBGR) / sigma", Num(shift) },
                new[] { "Alpha, beta", Num(alpha) + ", " + Num(beta) },
                new[] { "Z(1 - alpha) + Z(1 - beta)", Num(zSum) },
                new[] { wrs ? "Pr" : "Sign p", Num(p) },
                new[] { "N from the formula", Num(formula) },
                new[] { wrs ? "N / 2 with 20% added (survey unit; as many in the reference area)" : "N with 20% added", n.ToString(CultureInfo.InvariantCulture) }
            };

            int used = n, alternative = n;
            // Class 2 and 3 have no elevated measurement comparison: area factor and DCGLemc 0 (none).
            double areaFactor = 0, dcglemc = 0, revised = area / n;
            bool passed = true;
            if (classOne)
            {
                areaFactor = MARSSIMDesign.FactorForArea(table, area / n);
                dcglemc = areaFactor * dcglw;
                passed = mdc <= dcglemc;
                rows.Add(new[] { "Grid area a = A / n", Num(area / n) });
                rows.Add(new[] { "Area factor for a", Num(areaFactor) });
                rows.Add(new[] { "Scan MDC needed (DCGLemc = area factor x DCGLw)", Num(dcglemc) });
                rows.Add(new[] { "Scan MDC", Num(mdc) + (passed ? " (enough: N stays)" : " (above the DCGLemc)") });
                if (!passed)
                {
                    double factorNeeded = mdc / dcglw;
                    revised = MARSSIMDesign.AreaForFactor(table, factorNeeded);
                    if (!(revised > 0))
                    {
                        MessageBox.Show("The scan MDC " + Num(mdc) + " needs an area factor of " + Num(factorNeeded) + ", above every factor of the area factor table: give the factors of smaller areas, or a scan MDC that can see the elevated areas.", title);
                        return;
                    }
                    alternative = (int)Math.Ceiling(area / revised - 1e-9);
                    used = Math.Max(n, alternative);
                    areaFactor = MARSSIMDesign.FactorForArea(table, area / used);
                    dcglemc = areaFactor * dcglw;
                    rows.Add(new[] { "Area factor needed (scan MDC / DCGLw)", Num(factorNeeded) });
                    rows.Add(new[] { "Area a' with that area factor", Num(revised) });
                    rows.Add(new[] { "n(EA) = A / a'", alternative.ToString(CultureInfo.InvariantCulture) });
                    rows.Add(new[] { "DCGLemc of the grid used", Num(dcglemc) });
                }
            }
            double spacing = Math.Sqrt(area / ((square ? 1 : 0.866) * used));
            rows.Add(new[] { "Measurements used", used.ToString(CultureInfo.InvariantCulture) });
            if (alClassType == 2) rows.Add(new[] { "Locations", "random (class 3)" });
            else rows.Add(new[] { "Grid spacing L (" + (square ? "square: sqrt(A / n)" : "triangular: sqrt(A / (0.866 n))") + ")", Num(spacing) });

            adDCGLw = dcglw; adLBGR = lbgr; adSigmaValue = sigma; adAlpha = alpha; adBeta = beta; adMDC = mdc;
            adAreaFactor = areaFactor; adDCGLemc = dcglemc; abInstrumentCheckPassed = passed;
            alSampleN = n; alSampleNAlternative = alternative; alSampleNUsed = used;
            adGridArea = area / n; adGridAreaRevised = revised; adGridAreaUsed = area / used;
            adElipGridXLength = spacing;
            hotSpotGridArea = adGridAreaUsed;
            Report(asHTMLReportName, title, null, rows.ToArray());
            abOK = true;
        }
    }

    internal static class MARSSIMDesign
    {
        /// <summary>The area factor of an area, interpolated linearly in the table's rows (area,
        /// factor; areas rising); beyond the table the factor of its nearest end.</summary>
        public static double FactorForArea(double[][] table, double area)
        {
            if (area <= table[0][0]) return table[0][1];
            for (int i = 1; i < table.Length; i++)
                if (area <= table[i][0])
                    return table[i - 1][1] + (table[i][1] - table[i - 1][1]) * (area - table[i - 1][0]) / (table[i][0] - table[i - 1][0]);
            return table[table.Length - 1][1];
        }

        /// <summary>The area whose area factor is <paramref name="factor"/> (factors falling as areas
        /// rise), interpolated linearly; the largest area when every factor is below it, and 0 when it
        /// is above every factor.</summary>
        public static double AreaForFactor(double[][] table, double factor)
        {
            if (factor > table[0][1]) return 0;
            for (int i = 1; i < table.Length; i++)
                if (factor >= table[i][1])
                    return table[i - 1][0] + (table[i][0] - table[i - 1][0]) * (table[i - 1][1] - factor) / (table[i - 1][1] - table[i][1]);
            return table[table.Length - 1][0];
        }

        /// <summary>Rows "area = factor" separated by ';' or new lines; null unless there are two
        /// rows or more, with areas rising, factors falling and all positive.</summary>
        public static double[][] ParseTable(string text)
        {
            var rows = new List<double[]>();
            foreach (string row in text.Split(new[] { ';', '\n', '\r' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] pair = row.Split('=');
                if (pair.Length != 2 || !TryNumber(pair[0], out double a) || !TryNumber(pair[1], out double f) || !(a > 0 && f > 0)) return null;
                rows.Add(new[] { a, f });
            }
            rows.Sort((x, y) => x[0].CompareTo(y[0]));
            for (int i = 1; i < rows.Count; i++) if (rows[i][0] == rows[i - 1][0] || rows[i][1] > rows[i - 1][1]) return null;
            return rows.Count >= 2 ? rows.ToArray() : null;
        }

        private static bool TryNumber(string text, out double value)
        {
            return double.TryParse(text.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out value);
        }

        /// <summary>The design dialog, filled with the values passed (where they are valid); OK
        /// checks them. False when canceled.</summary>
        public static bool Ask(string title, double area, bool classOne, ref double dcglw, ref double lbgr, ref double sigma, ref double alpha, ref double beta, ref double mdc, ref string areaFactors, ref double[][] table)
        {
            using (var form = new Form { Text = "MARSSIM Survey Unit Design", FormBorderStyle = FormBorderStyle.FixedDialog, MinimizeBox = false, MaximizeBox = false, StartPosition = FormStartPosition.CenterScreen, ShowInTaskbar = false, ClientSize = new Size(460, classOne ? 360 : 250) })
            {
                var grid = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 2, Padding = new Padding(8) };
                grid.Controls.Add(new Label { Text = title + ", survey area " + Num(area), AutoSize = true }, 0, 0);
                grid.SetColumnSpan(grid.Controls[0], 2);
                TextBox Add(string name, string label, double value, bool shown, bool multiline = false)
                {
                    var box = new TextBox { Name = name, Width = 200, Multiline = multiline, Height = multiline ? 110 : 20, Text = value > 0 ? value.ToString("R", CultureInfo.InvariantCulture) : "" };
                    if (!shown) return box;
                    grid.Controls.Add(new Label { Text = label, AutoSize = true, Anchor = AnchorStyles.Left });
                    grid.Controls.Add(box);
                    return box;
                }
                TextBox dcglwBox = Add("DCGLw", "DCGLw", dcglw, true), lbgrBox = Add("LBGR", "LBGR", lbgr, true), sigmaBox = Add("Sigma", "Sigma (standard deviation)", sigma, true);
                TextBox alphaBox = Add("Alpha", "Alpha", alpha > 0 && alpha < 0.5 ? alpha : 0.05, true), betaBox = Add("Beta", "Beta", beta > 0 && beta < 0.5 ? beta : 0.05, true);
                TextBox mdcBox = Add("MDC", "Scan MDC", mdc, classOne);
                TextBox factorBox = Add("AreaFactors", "Area factors\n(area = factor; ...)", 0, classOne, true);
                factorBox.Text = areaFactors;

                var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
                var ok = new Button { Text = "OK" };
                buttons.Controls.Add(cancel);
                buttons.Controls.Add(ok);
                form.Controls.Add(buttons);
                form.Controls.Add(grid);
                grid.BringToFront();
                form.AcceptButton = ok;
                form.CancelButton = cancel;

                double d = 0, l = 0, s = 0, a = 0, b = 0, m = 0;
                double[][] t = null;
                ok.Click += (sender, e) =>
                {
                    string problem = null;
                    if (!TryNumber(dcglwBox.Text, out d) || !TryNumber(lbgrBox.Text, out l) || !TryNumber(sigmaBox.Text, out s) || !(d > l && l >= 0 && s > 0)) problem = "DCGLw, LBGR and sigma must be numbers with DCGLw > LBGR >= 0 and sigma > 0.";
                    else if (!TryNumber(alphaBox.Text, out a) || !TryNumber(betaBox.Text, out b) || !(a > 0 && a < 0.5 && b > 0 && b < 0.5)) problem = "Alpha and beta must lie between 0 and 0.5.";
                    else if (classOne && (!TryNumber(mdcBox.Text, out m) || !(m > 0))) problem = "The scan MDC must be a number above 0.";
                    else if (classOne && (t = ParseTable(factorBox.Text)) == null) problem = "The area factor table needs two rows or more, each \"area = factor\" with numbers above 0, the factor falling as the area rises.";
                    if (problem != null) MessageBox.Show(problem, form.Text);
                    else form.DialogResult = DialogResult.OK;
                };
                if (form.ShowDialog() != DialogResult.OK) return false;
                dcglw = d; lbgr = l; sigma = s; alpha = a; beta = b;
                if (classOne) { mdc = m; areaFactors = factorBox.Text; table = t; }
                return true;
            }
        }
    }
}
