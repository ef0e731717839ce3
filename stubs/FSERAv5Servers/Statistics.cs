// Stands in for the risk library's Statistics server (StatisticsClass): the statistical routines
// the program calls, computed here, and its Sign and WRS sample size forms. The arrays follow the
// program's convention: 1-based, element 0 unused; grid blocks are numbered column fastest, then
// row, then layer, from 1.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using static FSERAv5Servers.Support;

namespace FSERAv5Servers
{
    [Guid("A7881278-81DB-40AC-AA60-DB660ACB5A5F"), ComVisible(true), ClassInterface(ClassInterfaceType.None)]
    public class Statistics : FSERAv5._Statistics
    {
        private const double Missing = -1.0E+20;

        /// <summary>Picks one block among the tied candidates alWinningIndices(1..n). Tie breakers:
        /// 1 random, 2 random from adSeed, 3 the candidate closest to the centre of the included
        /// blocks, 4 the candidate farthest from the nearest existing sample; others the first.</summary>
        public void SampleDesignFindAWinner3D(ref int alTieBreakingMethod, ref Array alWinningIndices, ref Array abIncludes, ref int alGridEastingN, ref int alGridNorthingN, ref Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref double adSeed, ref int alTheWinningIndex)
        {
            int[] all = Ints(alWinningIndices);
            var candidates = new List<int>();
            for (int i = 1; i < all.Length; i++) if (all[i] > 0) candidates.Add(all[i]);
            if (candidates.Count == 0) { alTheWinningIndex = 0; return; }
            var grid = new Grid(alGridEastingN, alGridNorthingN, Doubles(adGridZDepthValues), adGridXResolution, adGridYResolution, adGridXBegin, adGridYBegin);
            switch (alTieBreakingMethod)
            {
                case 1:
                    alTheWinningIndex = candidates[new Random().Next(candidates.Count)];
                    break;
                case 2:
                    alTheWinningIndex = candidates[new Random(unchecked((int)Math.Round(adSeed))).Next(candidates.Count)];
                    break;
                case 3:
                    bool[] include = Bools(abIncludes);
                    double cx = 0, cy = 0, cz = 0; int n = 0;
                    for (int b = 1; b <= grid.Blocks && b < include.Length; b++)
                    {
                        if (!include[b]) continue;
                        grid.Centre(b, out double x, out double y, out double z);
                        cx += x; cy += y; cz += z; n++;
                    }
                    if (n > 0) { cx /= n; cy /= n; cz /= n; }
                    else { cx = adGridXBegin + alGridEastingN * adGridXResolution / 2; cy = adGridYBegin + alGridNorthingN * adGridYResolution / 2; }
                    alTheWinningIndex = candidates.OrderBy(c => grid.Distance(c, cx, cy, n > 0 ? cz : (double?)null)).First();
                    break;
                case 4:
                    double[] sx = Doubles(adSampleXCoordinates), sy = Doubles(adSampleYCoordinates), sz = Doubles(adSampleZCoordinates);
                    int samples = Math.Min(Last(adSampleXCoordinates), Math.Min(Last(adSampleYCoordinates), Last(adSampleZCoordinates)));
                    if (samples < 1) { alTheWinningIndex = candidates[0]; break; }
                    alTheWinningIndex = candidates.OrderByDescending(c =>
                    {
                        double nearest = double.MaxValue;
                        for (int j = 1; j <= samples; j++) nearest = Math.Min(nearest, grid.Distance(c, sx[j], sy[j], sz[j]));
                        return nearest;
                    }).First();
                    break;
                default:
                    alTheWinningIndex = candidates[0];
                    break;
            }
        }

        /// <summary>The included blocks holding the largest value (the Geary's C designs).</summary>
        public void ReturnArrayMaximumValueforGearySampleDesigns(ref Array adStatisticalArray, ref Array abInclude, ref int alHowManyWinners, ref Array alWinningIndices, ref bool abFoundOne)
        {
            Extreme(+1, adStatisticalArray, abInclude, out alHowManyWinners, out alWinningIndices, out abFoundOne);
        }

        /// <summary>The included blocks holding the smallest value (the Ripley's K and Moran's I designs).</summary>
        public void ReturnArrayMinimumValueforRipleyMoranSampleDesigns(ref Array adStatisticalArray, ref Array abInclude, ref int alHowManyWinners, ref Array alWinningIndices, ref bool abFoundOne)
        {
            Extreme(-1, adStatisticalArray, abInclude, out alHowManyWinners, out alWinningIndices, out abFoundOne);
        }

        private static void Extreme(int sign, Array values, Array include, out int count, out Array winners, out bool found)
        {
            double[] v = Doubles(values);
            bool[] inc = Bools(include);
            var best = new List<int>();
            double bestValue = 0;
            for (int i = 1; i < v.Length; i++)
            {
                if (!At(inc, i) || v[i] == Missing || double.IsNaN(v[i])) continue;
                if (best.Count == 0 || sign * (v[i] - bestValue) > 0) { best.Clear(); bestValue = v[i]; best.Add(i); }
                else if (v[i] == bestValue) best.Add(i);
            }
            var result = new int[best.Count + 1];
            for (int i = 0; i < best.Count; i++) result[i + 1] = best[i];
            count = best.Count;
            winners = result;
            found = best.Count > 0;
        }

        /// <summary>Local Moran's I on the grid layer at adGridZDepthValues(1): each included block
        /// takes the mean local Moran's I of the samples within the search radius (0 with none).</summary>
        public void ReturnLISAMoransI3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAMoransI, ref bool abOK)
        {
            adLISAMoransI = Lisa(false, adSampleXCoordinates, adSampleYCoordinates, adSampleZCoordinates, adConcentrations, alGridEastingN, alGridNorthingN, adGridZDepthValues, adGridXResolution, adGridYResolution, adGridXBegin, adGridYBegin, abIncludes, adSearchRadius, null, out abOK);
        }

        /// <summary>Local Geary's C on the grid layer, as ReturnLISAMoransI3D.</summary>
        public void ReturnLISAGearysC3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAGearysC, ref bool abOK)
        {
            adLISAGearysC = Lisa(true, adSampleXCoordinates, adSampleYCoordinates, adSampleZCoordinates, adConcentrations, alGridEastingN, alGridNorthingN, adGridZDepthValues, adGridXResolution, adGridYResolution, adGridXBegin, adGridYBegin, abIncludes, adSearchRadius, null, out abOK);
        }

        /// <summary>Local Moran's I of each included block's interpolated value against the samples
        /// within the search radius: (z - mean) / m2 * mean over those samples of (zj - mean).</summary>
        public void ReturnLISAMoransIProduct3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref Array adInterpolatedConcentrations, ref Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAMoransIProduct, ref bool abOK)
        {
            adLISAMoransIProduct = Lisa(false, adSampleXCoordinates, adSampleYCoordinates, adSampleZCoordinates, adConcentrations, alGridEastingN, alGridNorthingN, adGridZDepthValues, adGridXResolution, adGridYResolution, adGridXBegin, adGridYBegin, abIncludes, adSearchRadius, Doubles(adInterpolatedConcentrations), out abOK);
        }

        /// <summary>Local Geary's C of each included block's interpolated value against the samples
        /// within the search radius: mean over those samples of (z - zj)^2, over m2.</summary>
        public void ReturnLISAGearysCProduct3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref Array adInterpolatedConcentrations, ref Array adGridZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAGearysCProduct, ref bool abOK)
        {
            adLISAGearysCProduct = Lisa(true, adSampleXCoordinates, adSampleYCoordinates, adSampleZCoordinates, adConcentrations, alGridEastingN, alGridNorthingN, adGridZDepthValues, adGridXResolution, adGridYResolution, adGridXBegin, adGridYBegin, abIncludes, adSearchRadius, Doubles(adInterpolatedConcentrations), out abOK);
        }

        /// <summary>One grid layer of local statistics. m2 and the mean are over all samples; the
        /// neighbours of a point are the samples within the search radius (3D distance), weighted
        /// equally. Without <paramref name="blockValues"/> a block gets the mean of its neighbours'
        /// own local statistic; with them, the statistic of its own value against its neighbours.</summary>
        private static double[] Lisa(bool geary, Array sxA, Array syA, Array szA, Array dataA, int nx, int ny, Array depths, double xres, double yres, double xbeg, double ybeg, Array includes, double radius, double[] blockValues, out bool ok)
        {
            var grid = new Grid(nx, ny, Doubles(depths), xres, yres, xbeg, ybeg);
            var result = new double[Math.Max(grid.Cells, 0) + 1];
            double[] sx = Doubles(sxA), sy = Doubles(syA), sz = Doubles(szA), v = Doubles(dataA);
            int n = new[] { Last(sxA), Last(syA), Last(szA), Last(dataA) }.Min();
            double mean = 0, m2 = 0;
            for (int j = 1; j <= n; j++) mean += v[j];
            if (n > 0) mean /= n;
            for (int j = 1; j <= n; j++) m2 += (v[j] - mean) * (v[j] - mean);
            if (n > 0) m2 /= n;
            ok = n >= 2 && m2 > 0;
            if (!ok) return result;

            double[] sampleStatistic = null;
            if (blockValues == null)
            {
                sampleStatistic = new double[n + 1];
                for (int j = 1; j <= n; j++)
                {
                    double sum = 0; int count = 0;
                    for (int k = 1; k <= n; k++)
                    {
                        if (k == j || Distance(sx[j], sy[j], sz[j], sx[k], sy[k], sz[k]) > radius) continue;
                        sum += geary ? (v[j] - v[k]) * (v[j] - v[k]) : v[k] - mean;
                        count++;
                    }
                    if (count > 0) sampleStatistic[j] = geary ? sum / count / m2 : (v[j] - mean) / m2 * (sum / count);
                }
            }

            bool[] include = Bools(includes);
            double z = grid.Depth(1);
            for (int cell = 1; cell <= grid.Cells; cell++)
            {
                if (!At(include, cell)) continue;
                grid.Centre(cell, out double x, out double y, out _);
                double sum = 0; int count = 0;
                double own = blockValues != null && cell < blockValues.Length ? blockValues[cell] : 0;
                for (int j = 1; j <= n; j++)
                {
                    if (Distance(x, y, z, sx[j], sy[j], sz[j]) > radius) continue;
                    if (blockValues == null) sum += sampleStatistic[j];
                    else sum += geary ? (own - v[j]) * (own - v[j]) : v[j] - mean;
                    count++;
                }
                if (count == 0) continue;
                if (blockValues == null) result[cell] = sum / count;
                else result[cell] = geary ? sum / count / m2 : (own - mean) / m2 * (sum / count);
            }
            return result;
        }

        /// <summary>Local Ripley's K of each block of layer alNthDepthValuetoConsider:
        /// A * (samples within the search radius) / (all samples), A the included area of the layer.
        /// abAllIncludes holds the flags of every layer.</summary>
        public void ReturnRipleysK3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref Array adZUniqueDepthValues, ref int alNthDepthValuetoConsider, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array abAllIncludes, ref double adSearchRadius, ref Array adRipleysK, ref bool abOK)
        {
            var grid = new Grid(alGridEastingN, alGridNorthingN, Doubles(adZUniqueDepthValues), adGridXResolution, adGridYResolution, adGridXBegin, adGridYBegin);
            var result = new double[Math.Max(grid.Cells, 0) + 1];
            double[] sx = Doubles(adSampleXCoordinates), sy = Doubles(adSampleYCoordinates), sz = Doubles(adSampleZCoordinates);
            int n = new[] { Last(adSampleXCoordinates), Last(adSampleYCoordinates), Last(adSampleZCoordinates) }.Min();
            bool[] include = Bools(abAllIncludes);
            int offset = (alNthDepthValuetoConsider - 1) * grid.Cells;
            int included = 0;
            for (int cell = 1; cell <= grid.Cells; cell++) if (At(include, offset + cell)) included++;
            double area = included * adGridXResolution * adGridYResolution;
            double z = grid.Depth(alNthDepthValuetoConsider);
            abOK = n > 0;
            if (abOK)
            {
                for (int cell = 1; cell <= grid.Cells; cell++)
                {
                    if (!At(include, offset + cell)) continue;
                    grid.Centre(cell, out double x, out double y, out _);
                    int within = 0;
                    for (int j = 1; j <= n; j++) if (Distance(x, y, z, sx[j], sy[j], sz[j]) <= adSearchRadius) within++;
                    result[cell] = area * within / n;
                }
            }
            adRipleysK = result;
        }

        /// <summary>Per contaminant (asUniqueContaminants(k), its values from
        /// alContaminantRecordFirstPositions(k) to the next one's start - 1): count, detects,
        /// minimum, maximum, mean, median and standard deviation, appended to the report.</summary>
        public void ShowUnivariateStatistics(ref Array asUniqueContaminants, ref Array alContaminantRecordFirstPositions, ref Array adEastings, ref Array adNorthings, ref Array adDepths, ref Array adDataValues, ref Array alDetectFlags, ref string asHTMLReportDirectory, ref string asHTMLReportName)
        {
            string[] names = Strings(asUniqueContaminants);
            int[] starts = Ints(alContaminantRecordFirstPositions), detects = Ints(alDetectFlags);
            double[] values = Doubles(adDataValues);
            int contaminants = Math.Min(Last(asUniqueContaminants), Last(alContaminantRecordFirstPositions));
            int lastValue = Last(adDataValues);
            var rows = new List<string[]>();
            for (int k = 1; k <= contaminants; k++)
            {
                int first = starts[k], last = k < contaminants ? starts[k + 1] - 1 : lastValue;
                var set = new List<double>(); int detected = 0;
                for (int i = Math.Max(first, 1); i <= last; i++)
                {
                    set.Add(values[i]);
                    if (i < detects.Length && detects[i] != 0) detected++;
                }
                if (set.Count == 0) { rows.Add(new[] { names[k], "0", "0", "", "", "", "", "" }); continue; }
                set.Sort();
                double mean = set.Average();
                double sd = set.Count > 1 ? Math.Sqrt(set.Sum(x => (x - mean) * (x - mean)) / (set.Count - 1)) : 0;
                double median = set.Count % 2 == 1 ? set[set.Count / 2] : (set[set.Count / 2 - 1] + set[set.Count / 2]) / 2;
                rows.Add(new[] { names[k], set.Count.ToString(CultureInfo.InvariantCulture), detected.ToString(CultureInfo.InvariantCulture), Num(set[0]), Num(set[set.Count - 1]), Num(mean), Num(median), Num(sd) });
            }
            Report(asHTMLReportName, "Univariate Statistics", new[] { "Contaminant", "Number", "Detects", "Minimum", "Maximum", "Mean", "Median", "Standard Deviation" }, rows.ToArray());
        }

        /// <summary>The Sign test sample size form (NUREG-1575 eq. 5-2): N = (Z(1-a) + Z(1-b))^2 /
        /// (4 (Sign p - 0.5)^2), Sign p = Phi(delta / sigma), delta = decision criterion - LBGR,
        /// raised by 20% and rounded up. The user sets alpha, beta, sigma and the LBGR, which come
        /// back on OK; Cancel changes nothing and answers abOK False.</summary>
        public void ReturnSignTestSampleSizeForm(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, ref string asAnalyte, ref double adDecisionCriterion, ref string asDecisionCriterionDescription, ref double adStandardDeviation, ref double adLBGR, ref double adRatio_Delta_SD, ref bool abEmptySADAFile, ref int alSADAAnalysisType, ref int alSignTestSampleSize, ref string asHTMLReportDirectory, ref string asHTMLReportName, ref bool abOK)
        {
            double criterion = adDecisionCriterion;
            abOK = AskSampleSize("Sign Test Sample Size", asAnalyte, asDecisionCriterionDescription, criterion, ref adAlpha, ref adBeta, ref adStandardDeviation, ref adLBGR,
                (a, b, s, l) => SignTestSize(a, b, criterion, l, s) is int n && n > 0 ? "Number of samples (with 20% added): " + n : null);
            if (!abOK) return;
            adRatio_Delta_SD = (adDecisionCriterion - adLBGR) / adStandardDeviation;
            alSignTestSampleSize = SignTestSize(adAlpha, adBeta, adDecisionCriterion, adLBGR, adStandardDeviation);
            if (!string.IsNullOrEmpty(asHTMLReportName))
                Report(asHTMLReportName, "Sign Test Sample Size: " + asAnalyte, null, new[]
                {
                    new[] { "Decision criterion (" + asDecisionCriterionDescription + ")", Num(adDecisionCriterion) },
                    new[] { "Lower bound of the gray region", Num(adLBGR) },
                    new[] { "Standard deviation", Num(adStandardDeviation) },
                    new[] { "Alpha", Num(adAlpha) }, new[] { "Beta", Num(adBeta) },
                    new[] { "Relative shift (delta / sigma)", Num(adRatio_Delta_SD) },
                    new[] { "Number of samples (with 20% added)", alSignTestSampleSize.ToString(CultureInfo.InvariantCulture) }
                });
        }

        /// <summary>The WRS test sample size form (NUREG-1575 eq. 5-1): N = (Z(1-a) + Z(1-b))^2 /
        /// (3 (Pr - 0.5)^2), Pr = Phi(delta / (sigma sqrt 2)); N / 2 in each of the survey unit and
        /// the reference area, raised by 20% and rounded up. OK and Cancel as the Sign test's.</summary>
        public void ReturnWRSTestSampleSizeForm(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, ref string asAnalyte, ref double adDecisionCriterion, ref string asDecisionCriterionDescription, ref double adStandardDeviation, ref double adLBGR, ref bool abEmptySADAFile, ref int alSADAAnalysisType, ref int alWRSTestSampleSize, ref int alWRSTestSurveySampleSize, ref int alWRSTestReferenceSampleSize, ref string asHTMLReportDirectory, ref string asHTMLReportName, ref bool abOK)
        {
            double criterion = adDecisionCriterion;
            abOK = AskSampleSize("Wilcoxon Rank Sum Test Sample Size", asAnalyte, asDecisionCriterionDescription, criterion, ref adAlpha, ref adBeta, ref adStandardDeviation, ref adLBGR,
                (a, b, s, l) => WRSTestSize(a, b, criterion, l, s) is int n && n > 0 ? "Survey unit: " + n + ", reference area: " + n + ", total: " + 2 * n : null);
            if (!abOK) return;
            double delta = adDecisionCriterion - adLBGR;
            alWRSTestSurveySampleSize = alWRSTestReferenceSampleSize = WRSTestSize(adAlpha, adBeta, adDecisionCriterion, adLBGR, adStandardDeviation);
            alWRSTestSampleSize = alWRSTestSurveySampleSize + alWRSTestReferenceSampleSize;
            if (!string.IsNullOrEmpty(asHTMLReportName))
                Report(asHTMLReportName, "Wilcoxon Rank Sum Test Sample Size: " + asAnalyte, null, new[]
                {
                    new[] { "Decision criterion (" + asDecisionCriterionDescription + ")", Num(adDecisionCriterion) },
                    new[] { "Lower bound of the gray region", Num(adLBGR) },
                    new[] { "Standard deviation", Num(adStandardDeviation) },
                    new[] { "Alpha", Num(adAlpha) }, new[] { "Beta", Num(adBeta) },
                    new[] { "Relative shift (delta / sigma)", Num(delta / adStandardDeviation) },
                    new[] { "Samples in the survey unit (with 20% added)", alWRSTestSurveySampleSize.ToString(CultureInfo.InvariantCulture) },
                    new[] { "Samples in the reference area (with 20% added)", alWRSTestReferenceSampleSize.ToString(CultureInfo.InvariantCulture) },
                    new[] { "Total", alWRSTestSampleSize.ToString(CultureInfo.InvariantCulture) }
                });
        }

        /// <summary>The Sign test's N with 20% added, rounded up; 0 when the inputs give none.</summary>
        private static int SignTestSize(double alpha, double beta, double criterion, double lbgr, double sd)
        {
            if (!SampleSizeInputs(alpha, beta, criterion, lbgr, sd, out double zSum, out double delta)) return 0;
            double signP = NormalCdf(delta / sd);
            return RoundedUp(1.2 * zSum * zSum / (4 * (signP - 0.5) * (signP - 0.5)));
        }

        /// <summary>The WRS test's N / 2 (each area) with 20% added, rounded up; 0 when the inputs give none.</summary>
        private static int WRSTestSize(double alpha, double beta, double criterion, double lbgr, double sd)
        {
            if (!SampleSizeInputs(alpha, beta, criterion, lbgr, sd, out double zSum, out double delta)) return 0;
            double pr = NormalCdf(delta / (sd * Math.Sqrt(2)));
            return RoundedUp(1.2 * zSum * zSum / (3 * (pr - 0.5) * (pr - 0.5)) / 2);
        }

        private static int RoundedUp(double n)
        {
            return n < int.MaxValue ? (int)Math.Ceiling(n - 1e-9) : 0;
        }

        private static bool SampleSizeInputs(double alpha, double beta, double criterion, double lbgr, double sd, out double zSum, out double delta)
        {
            delta = criterion - lbgr;
            zSum = 0;
            if (!(alpha > 0 && alpha < 1 && beta > 0 && beta < 1 && sd > 0 && delta > 0)) return false;
            zSum = NormalQuantile(1 - alpha) + NormalQuantile(1 - beta);
            return true;
        }

        /// <summary>The sample size dialog: the analyte and decision criterion, alpha, beta, the
        /// standard deviation and the LBGR in boxes, and the number of samples (from
        /// <paramref name="result"/>: alpha, beta, sd, LBGR; null for no number) as they change.
        /// OK (only with a number) writes the boxes back; False when canceled.</summary>
        private static bool AskSampleSize(string title, string analyte, string description, double criterion, ref double alpha, ref double beta, ref double sd, ref double lbgr, Func<double, double, double, double, string> result)
        {
            using (Form form = Choices.NewForm(title))
            {
                var table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, Padding = new Padding(8) };
                table.Controls.Add(new Label { Text = "Analyte: " + analyte + "\nDecision criterion (" + description + "): " + Num(criterion), AutoSize = true }, 0, 0);
                table.SetColumnSpan(table.Controls[0], 2);
                TextBox Add(string label, double value)
                {
                    var box = new TextBox { Width = 150, Text = value.ToString("R", CultureInfo.InvariantCulture) };
                    table.Controls.Add(new Label { Text = label, AutoSize = true, Anchor = AnchorStyles.Left });
                    table.Controls.Add(box);
                    return box;
                }
                TextBox[] boxes = { Add("Alpha", alpha), Add("Beta", beta), Add("Standard deviation", sd), Add("LBGR", lbgr) };
                var answer = new Label { AutoSize = true, MaximumSize = new Size(380, 0) };
                table.Controls.Add(answer);
                table.SetColumnSpan(answer, 2);
                var ok = (Button)form.AcceptButton;
                var v = new double[4];
                void Update(object s, EventArgs e)
                {
                    string text = boxes.Select((b, i) => double.TryParse(b.Text.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out v[i])).All(x => x) ? result(v[0], v[1], v[2], v[3]) : null;
                    ok.Enabled = text != null;
                    answer.Text = text ?? "No number of samples: alpha and beta must lie between 0 and 1, the standard deviation above 0 and the LBGR below the decision criterion.";
                }
                foreach (TextBox box in boxes) box.TextChanged += Update;
                Update(null, EventArgs.Empty);
                form.Controls.Add(table);
                table.BringToFront();
                form.ClientSize = new Size(400, 260);
                if (form.ShowDialog() != DialogResult.OK || !ok.Enabled) return false;
                alpha = v[0]; beta = v[1]; sd = v[2]; lbgr = v[3];
                return true;
            }
        }

        /// <summary>The two-sample Wilcoxon rank sum test of the first set against the second
        /// (normal approximation with tie and continuity corrections), appended to the report.</summary>
        public void ShowWilcoxonRankSum(ref DAO.Database adbDataBase, ref string asContaminantOne, ref string asContaminantTwo, ref Array adDataValuesContaminantOne, ref Array adDataValuesContaminantTwo, ref string asHTMLReportDirectory, ref string asHTMLReportName)
        {
            double[] one = Doubles(adDataValuesContaminantOne).Skip(1).Take(Last(adDataValuesContaminantOne)).ToArray();
            double[] two = Doubles(adDataValuesContaminantTwo).Skip(1).Take(Last(adDataValuesContaminantTwo)).ToArray();
            int n1 = one.Length, n2 = two.Length, n = n1 + n2;
            var rows = new List<string[]> { new[] { asContaminantOne + " (number)", n1.ToString(CultureInfo.InvariantCulture) }, new[] { asContaminantTwo + " (number)", n2.ToString(CultureInfo.InvariantCulture) } };
            if (n1 == 0 || n2 == 0)
            {
                rows.Add(new[] { "Result", "Both sets need data." });
                Report(asHTMLReportName, "Wilcoxon Rank Sum Test", null, rows.ToArray());
                return;
            }
            var pooled = one.Select(x => (x, first: true)).Concat(two.Select(x => (x, first: false))).OrderBy(p => p.x).ToArray();
            double w = 0, ties = 0;
            for (int i = 0; i < n;)
            {
                int j = i;
                while (j + 1 < n && pooled[j + 1].x == pooled[i].x) j++;
                double rank = (i + j + 2) / 2.0;
                int t = j - i + 1;
                ties += (double)t * t * t - t;
                for (int k = i; k <= j; k++) if (pooled[k].first) w += rank;
                i = j + 1;
            }
            double expected = n1 * (n + 1) / 2.0;
            double variance = n1 * n2 * (n + 1) / 12.0 - (n > 1 ? n1 * n2 * ties / (12.0 * n * (n - 1)) : 0);
            double z = variance > 0 ? (w - expected - Math.Sign(w - expected) * 0.5) / Math.Sqrt(variance) : 0;
            rows.Add(new[] { "Rank sum of " + asContaminantOne + " (W)", Num(w) });
            rows.Add(new[] { "Expected W under equal distributions", Num(expected) });
            rows.Add(new[] { "Z", Num(z) });
            rows.Add(new[] { "P-value, " + asContaminantOne + " greater than " + asContaminantTwo, Num(1 - NormalCdf(z)) });
            rows.Add(new[] { "P-value, two-sided", Num(2 * (1 - NormalCdf(Math.Abs(z)))) });
            Report(asHTMLReportName, "Wilcoxon Rank Sum Test: " + asContaminantOne + " against " + asContaminantTwo, null, rows.ToArray());
        }

        /// <summary>The one-sample Sign test of the data against the decision criterion: S+ is the
        /// number of values below it (values equal to it are dropped); the p-value is
        /// P(S >= S+) under a median at the criterion. Appended to the report.</summary>
        public void ShowSignTest_VersusDecisionCriterion(ref DAO.Database adbDataBase, ref string asContaminantOne, ref string asDecisionCriterion, ref Array adDataValuesContaminantOne, ref double adDecisionCriterion, ref string asHTMLReportDirectory, ref string asHTMLReportName)
        {
            double[] data = Doubles(adDataValuesContaminantOne);
            int n = Last(adDataValuesContaminantOne), below = 0, above = 0;
            for (int i = 1; i <= n; i++)
            {
                if (data[i] < adDecisionCriterion) below++;
                else if (data[i] > adDecisionCriterion) above++;
            }
            int used = below + above;
            double p = BinomialUpperTail(used, below);
            Report(asHTMLReportName, "Sign Test: " + asContaminantOne + " against " + asDecisionCriterion, null, new[]
            {
                new[] { "Decision criterion", Num(adDecisionCriterion) },
                new[] { "Number of values", n.ToString(CultureInfo.InvariantCulture) },
                new[] { "Values below the criterion (S+)", below.ToString(CultureInfo.InvariantCulture) },
                new[] { "Values above the criterion", above.ToString(CultureInfo.InvariantCulture) },
                new[] { "Values equal to the criterion (dropped)", (n - used).ToString(CultureInfo.InvariantCulture) },
                new[] { "P-value that the median is at or above the criterion", Num(p) },
                new[] { "Median below the criterion at alpha 0.05", p <= 0.05 ? "Yes" : "No" }
            });
        }

        private static double Distance(double x1, double y1, double z1, double x2, double y2, double z2)
        {
            return Math.Sqrt((x1 - x2) * (x1 - x2) + (y1 - y2) * (y1 - y2) + (z1 - z2) * (z1 - z2));
        }

        /// <summary>The block grid: block b's column, row and layer, its centre, and the layer depths.</summary>
        private sealed class Grid
        {
            private readonly int nx, ny;
            private readonly double[] depths;
            private readonly double xres, yres, xbeg, ybeg;

            public Grid(int nx, int ny, double[] depths, double xres, double yres, double xbeg, double ybeg)
            {
                this.nx = nx; this.ny = ny; this.depths = depths; this.xres = xres; this.yres = yres; this.xbeg = xbeg; this.ybeg = ybeg;
            }

            public int Cells => nx * ny;
            public int Blocks => nx * ny * Math.Max(depths.Length - 1, 1);

            public double Depth(int layer)
            {
                return layer >= 0 && layer < depths.Length ? depths[layer] : 0;
            }

            public void Centre(int block, out double x, out double y, out double z)
            {
                int cell = (block - 1) % (nx * ny), layer = (block - 1) / (nx * ny) + 1;
                x = xbeg + (cell % nx) * xres + xres / 2;
                y = ybeg + (cell / nx) * yres + yres / 2;
                z = Depth(layer);
            }

            public double Distance(int block, double x, double y, double? z)
            {
                Centre(block, out double bx, out double by, out double bz);
                return Statistics.Distance(bx, by, z.HasValue ? bz : 0, x, y, z ?? 0);
            }
        }

        // Not called by the program.
        public void Create2DGridWithSADAInputs(ref Array adGridXCoordinates, ref Array adGridYCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin) { throw new NotSupportedException(); }
        public void Create3DGridWithSADAInputs(ref Array adGridXValues, ref Array adGridYValues, ref Array adGridZValues, ref int alGridEastingN, ref int alGridNorthingN, ref Array adZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin) { throw new NotSupportedException(); }
        public void ReturnLISAGearysC2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAGearysC, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnLISAGearysCProduct2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref Array adInterpolatedConcentrations, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAGearysCProduct, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnLISAMoransI2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAMoransI, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnLISAMoransIProduct2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref Array adInterpolatedConcentrations, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref Array adLISAMoransIProduct, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnRipleysL2D(ref Array adXValues, ref Array adYValues, ref Array adXGridValues, ref Array adYGridValues, ref double adSearchRadius, ref Array adRipleysL, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnRipleysK2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref Array adRipleysK, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnRipleysK3DWithEdgeEffect(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref Array adZUniqueDepthValues, ref int alNthDepthValuetoConsider, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array abAllIncludes, ref double adSearchRadius, ref Array adRipleysK, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignGearysC2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adGearysCOriginal, ref Array adGearysCFinal, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignGearysCProduct2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adGearysCOriginal, ref Array adGearysCProductScoreOriginal, ref Array adGearysCProductScoreFinal, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignGearysC3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array adGridZDepthValues, ref Array abIncludes, ref Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adNewZValues, ref Array adGearysCOriginal, ref Array adGearysCFinal, ref bool abCoreSampling, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignGearysCProduct3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adSampleConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array adGridZDepthValues, ref Array abIncludes, ref Array adInterpolatedConcentrations, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adNewZValues, ref Array adGearysCOriginal, ref Array adGearysCProductOriginal, ref Array adGearysCProductFinal, ref bool abCoreSampling, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignMoransI2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleConcentrations, ref Array adInterpolatedConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adMoransIOriginal, ref Array adMoransIFinal, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignMoransIProduct2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleConcentrations, ref Array adInterpolatedConcentrations, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adMoransIOriginal, ref Array adMoransIProductOriginal, ref Array adMoransIProductFinal, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignMoransI3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adSampleConcentrations, ref Array adInterpolatedConcentrations, ref Array abIncludes, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array adGridZDepthValues, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adNewZValues, ref Array adMoransIOriginal, ref Array adMoransIFinal, ref bool abCoreSampling, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignMoransIProduct3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref Array adSampleConcentrations, ref Array adInterpolatedConcentrations, ref Array abIncludes, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array adGridZDepthValues, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adNewZValues, ref Array adMoransIOriginal, ref Array adMoransIProductOriginal, ref Array adMoransIProductFinal, ref bool abCoreSampling, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignRipleysK2D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref double adGridXBegin, ref double adGridYBegin, ref double adGridXResolution, ref double adGridYResolution, ref Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adRipleysK, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void SampleDesignRipleysK3D(ref Array adSampleXCoordinates, ref Array adSampleYCoordinates, ref Array adSampleZCoordinates, ref int alGridEastingN, ref int alGridNorthingN, ref Array adZDepthValues, ref double adGridXResolution, ref double adGridYResolution, ref double adGridXBegin, ref double adGridYBegin, ref Array abIncludes, ref double adSearchRadius, ref double adSecondaryConstraint, ref int alNumberofNewSamples, ref Array adNewXValues, ref Array adNewYValues, ref Array adNewZValues, ref Array adRipleysK, ref bool abCoreSampling, ref Array alWinnerIndices, ref bool abOK) { throw new NotSupportedException(); }
        public void AddStatisticalTablesToAccessDatabase(ref DAO.Database adbStatisticalTablesDatabase, ref DAO.Database adbSADAFile) { throw new NotSupportedException(); }
        public void ReturnWRSTestSampleSizefromTable(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, ref double adStandardDeviation, ref double adDCGL, ref double adLBGR, ref double adRatio_Delta_SD, ref double adTableRatioUsed, ref int alSignTestSampleSize) { throw new NotSupportedException(); }
        public void ReturnSignTestSampleSizefromTable(ref DAO.Database adbDataBase, ref double adAlpha, ref double adBeta, ref double adStandardDeviation, ref double adDCGL, ref double adLBGR, ref double adRatio_Delta_SD, ref double adTableRatioUsed, ref double adSignTestSampleSize, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnSignTestSampleSizeEstimatefromDeltaSD(ref double adAlpha, ref double adBeta, ref double adDeltaSD, ref double adSignTestSampleSize, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnSignTestSampleSizeEstimatefromProbability(ref double adAlpha, ref double adBeta, ref double adEstimatedProbability, ref double adSignTestSampleSize, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnWRSTestSampleSizeEstimatefromDeltaSD(ref double adAlpha, ref double adBeta, ref double adDeltaSD, ref double adProportionInSurveyUnit, ref double adWRSTestSampleSizeEstimate, ref double adWRSTestSurveySampleSizeEstimate, ref double adWRSTestReferenceSampleSizeEstimate, ref bool abOK) { throw new NotSupportedException(); }
        public void ReturnWRSTestSampleSizeEstimatefromProbability(ref double adAlpha, ref double adBeta, ref double adEstimatedProbability, ref double adProportionInSurveyUnit, ref double adWRSTestSampleSizeEstimate, ref double adWRSTestSurveySampleSizeEstimate, ref double adWRSTestReferenceSampleSizeEstimate, ref bool abOK) { throw new NotSupportedException(); }
        public void ShowHistogram(ref Array adDataValues, ref Array alDetectFlags, ref string asAnalyte, ref string asFootnoteText, ref string asHTMLReportDirectory, ref string asHTMLReportName) { throw new NotSupportedException(); }
        public void ShowQuantileTest(ref DAO.Database adbDataBase, ref string asContaminantOne, ref string asContaminantTwo, ref Array adDataValuesContaminantOne, ref Array adDataValuesContaminantTwo) { throw new NotSupportedException(); }
        public void ShowSignTest_OneSided(ref DAO.Database adbDataBase, ref string asContaminantOne, ref string asContaminantTwo, ref Array adDataValuesContaminantOne, ref Array adDataValuesContaminantTwo) { throw new NotSupportedException(); }
        public void ShowSignTest_TwoSided(ref DAO.Database adbDataBase, ref string asContaminantOne, ref string asContaminantTwo, ref Array adDataValuesContaminantOne, ref Array adDataValuesContaminantTwo) { throw new NotSupportedException(); }
        public void ShowPairedBivariateStatistics(ref string asContaminantOne, ref string asContaminantTwo, ref Array adDataValuesContaminantOne, ref Array adDataValuesContaminantTwo) { throw new NotSupportedException(); }
        public void Simulate3DEllipses(ref Array adXSamplePoints, ref Array adYSamplePoints, ref Array adZSamplePoints, ref int alNumberOfRuns, ref double adEllipseXAxisLength, ref double adEllipseYAxisLength, ref double adEllipseZAxisLength, ref double adMinX, ref double adMinY, ref double adMinZ, ref double adMaxX, ref double adMaxY, ref double adMaxZ, ref double adProbabilityofHit, ref double adAverageNumberofHitsInTheEllipsoid) { throw new NotSupportedException(); }
    }
}
