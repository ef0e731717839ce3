// Stands in for the risk library's MARSSIM server (MARSSIMClass): the final status survey tests of
// NUREG-1575 (MARSSIM) chapter 8, the Sign test and the Wilcoxon rank sum test, computed here; the
// survey unit design is in MARSSIMDesign.cs. The library's own stored parameters are not rebuilt:
// the parameters asked of it are those of the workspace's locked designs.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using static FSERAv5Servers.Support;

namespace FSERAv5Servers
{
    [Guid("86EE0DDB-BE86-4444-A922-89BDB25C9633"), ComVisible(true), ClassInterface(ClassInterfaceType.None)]
    public partial class MARSSIM : FSERAv5._MARSSIM
    {
        private double hotSpotGridArea;

        /// <summary>The grid area of the last design made (0 before one).</summary>
        public double HotSpotGridArea => hotSpotGridArea;

        /// <summary>The parameters of the locked design that Setup > MARSSIM Data Analysis matched to
        /// the contaminant: the design's ChemicalID in [MARSSIM Design Names] is the row
        /// (TableIndexer) of the contaminant in [MARSSIM Data Analysis Indexes]. None are found for
        /// a contaminant matched to no design.</summary>
        public void GetMARSSIMParameters(ref DAO.Database adbDataBase, ref string asContaminantSelected, ref double adDCGLw, ref double adDCGLemc, ref double adLBGR, ref double adSigma, ref double adAlpha, ref double adBeta, ref bool abProceed)
        {
            abProceed = false;
            var matched = new HashSet<int>();
            DAO.Recordset indexes = adbDataBase.OpenRecordset("MARSSIM Data Analysis Indexes");
            for (; !indexes.EOF; indexes.MoveNext())
                if (Convert.ToBoolean(indexes.Fields["Officially Assigned"].Value) && Convert.ToString(indexes.Fields["Assigned Contaminant Names"].Value) == asContaminantSelected)
                    matched.Add(Convert.ToInt32(indexes.Fields["TableIndexer"].Value));
            indexes.Close();
            DAO.Recordset designs = adbDataBase.OpenRecordset("MARSSIM Design Names");
            for (; !designs.EOF; designs.MoveNext())
                if (Convert.ToBoolean(designs.Fields["Locked"].Value) && matched.Contains(Convert.ToInt32(designs.Fields["ChemicalID"].Value)))
                {
                    adDCGLw = Convert.ToDouble(designs.Fields["DCGL"].Value);
                    adDCGLemc = Convert.ToDouble(designs.Fields["DCGLemc"].Value);
                    adLBGR = Convert.ToDouble(designs.Fields["LBGR"].Value);
                    adSigma = Convert.ToDouble(designs.Fields["Sigma"].Value);
                    adAlpha = Convert.ToDouble(designs.Fields["Alpha"].Value);
                    adBeta = Convert.ToDouble(designs.Fields["Beta"].Value);
                    abProceed = true;
                    break;
                }
            designs.Close();
        }

        /// <summary>The Sign test of the survey unit's measurements adSurveyData(1..n) against
        /// DCGLw: the unit passes when every value is below DCGLw, fails when the mean is above it,
        /// and otherwise passes when S+ (the number of values below DCGLw, ties dropped) reaches the
        /// critical value of Binomial(n, 1/2) at alpha. Values above DCGLemc are counted.</summary>
        public void MARSSIMPerformAnalysisSignTest(ref DAO.Database adbDataBase, ref int alTestType, ref int alClassType, ref Array adSurveyData, ref string asContaminantName, ref double adDCGLw, ref double adDCGLemc, ref double adLBGR, ref double adSigma, ref double adAlpha, ref double adBeta, ref int alNumberofOriginalSamples, ref bool abSADAPassesInTheData, ref string asNameofLockedDesign, ref string asHTMLReportDirectory, ref string asHTMLReportName, ref bool abOK)
        {
            double[] survey = Doubles(adSurveyData).Skip(1).Take(Last(adSurveyData)).ToArray();
            double dcglw = adDCGLw;
            var rows = Common(survey, asContaminantName, adDCGLw, adDCGLemc, adAlpha, alNumberofOriginalSamples);
            abOK = survey.Length > 0 && adAlpha > 0 && adAlpha < 1;
            if (abOK)
            {
                string result;
                if (survey.All(x => x < dcglw)) result = "Passes: every measurement is below the DCGLw.";
                else if (survey.Average() > adDCGLw) result = "Fails: the mean is above the DCGLw.";
                else
                {
                    int below = survey.Count(x => x < dcglw), used = survey.Count(x => x != dcglw);
                    int critical = 0;
                    while (critical <= used && BinomialUpperTail(used, critical) > adAlpha) critical++;
                    rows.Add(new[] { "S+ (measurements below the DCGLw)", below.ToString(CultureInfo.InvariantCulture) });
                    rows.Add(new[] { "Critical value", critical <= used ? critical.ToString(CultureInfo.InvariantCulture) : "none (too few measurements)" });
                    result = critical <= used && below >= critical ? "Passes: S+ reaches the critical value." : "Fails: S+ is below the critical value.";
                }
                rows.Add(new[] { "Result", result });
            }
            else rows.Add(new[] { "Result", "No test: the survey unit needs measurements and alpha must lie between 0 and 1." });
            Report(asHTMLReportName, "MARSSIM Sign Test" + Design(asNameofLockedDesign), null, rows.ToArray());
        }

        /// <summary>The Wilcoxon rank sum test of the survey unit against the reference area: each
        /// reference value is raised by DCGLw, the pooled set is ranked (ties share their mean rank),
        /// and the unit passes when the adjusted reference rank sum exceeds
        /// m (N + 1) / 2 + Z(1 - alpha) sqrt(n m (N + 1) / 12). It passes outright when the largest
        /// survey value less the smallest reference value is below DCGLw, and fails when the mean
        /// difference is above it.</summary>
        public void MARSSIMPerformAnalysisWRSTest(ref DAO.Database adbDataBase, ref int alTestType, ref int alClassType, ref Array adSurveyData, ref Array adBackgroundData, ref string asContaminantName, ref string asBackgroundName, ref double adDCGLw, ref double adDCGLemc, ref double adLBGR, ref double adSigma, ref double adAlpha, ref double adBeta, ref int alNumberofOriginalSamples, ref int alNumberofReferenceSamples, ref bool abSADAPassesInTheData, ref string asNameofLockedDesign, ref string asHTMLReportDirectory, ref string asHTMLReportName, ref bool abOK)
        {
            double[] survey = Doubles(adSurveyData).Skip(1).Take(Last(adSurveyData)).ToArray();
            double[] reference = Doubles(adBackgroundData).Skip(1).Take(Last(adBackgroundData)).ToArray();
            double dcglw = adDCGLw;
            var rows = Common(survey, asContaminantName, adDCGLw, adDCGLemc, adAlpha, alNumberofOriginalSamples);
            rows.Add(new[] { "Reference area (" + asBackgroundName + ") measurements", reference.Length.ToString(CultureInfo.InvariantCulture) });
            abOK = survey.Length > 0 && reference.Length > 0 && adAlpha > 0 && adAlpha < 1;
            if (abOK)
            {
                string result;
                if (survey.Max() - reference.Min() < adDCGLw) result = "Passes: the largest survey value less the smallest reference value is below the DCGLw.";
                else if (survey.Average() - reference.Average() > adDCGLw) result = "Fails: the mean difference is above the DCGLw.";
                else
                {
                    var pooled = survey.Select(x => (x, reference: false)).Concat(reference.Select(x => (x: x + dcglw, reference: true))).OrderBy(p => p.x).ToArray();
                    double wr = 0;
                    for (int i = 0; i < pooled.Length;)
                    {
                        int j = i;
                        while (j + 1 < pooled.Length && pooled[j + 1].x == pooled[i].x) j++;
                        for (int k = i; k <= j; k++) if (pooled[k].reference) wr += (i + j + 2) / 2.0;
                        i = j + 1;
                    }
                    int n = survey.Length, m = reference.Length, total = n + m;
                    double critical = m * (total + 1) / 2.0 + NormalQuantile(1 - adAlpha) * Math.Sqrt(n * m * (total + 1) / 12.0);
                    rows.Add(new[] { "Adjusted reference rank sum (Wr)", Num(wr) });
                    rows.Add(new[] { "Critical value", Num(critical) });
                    result = wr > critical ? "Passes: Wr is above the critical value." : "Fails: Wr is not above the critical value.";
                }
                rows.Add(new[] { "Result", result });
            }
            else rows.Add(new[] { "Result", "No test: both areas need measurements and alpha must lie between 0 and 1." });
            Report(asHTMLReportName, "MARSSIM Wilcoxon Rank Sum Test" + Design(asNameofLockedDesign), null, rows.ToArray());
        }

        private static List<string[]> Common(double[] survey, string name, double dcglw, double dcglemc, double alpha, int planned)
        {
            var rows = new List<string[]>
            {
                new[] { "Contaminant", name },
                new[] { "DCGLw", Num(dcglw) },
                new[] { "Alpha", Num(alpha) },
                new[] { "Planned measurements", planned.ToString(CultureInfo.InvariantCulture) },
                new[] { "Survey unit measurements", survey.Length.ToString(CultureInfo.InvariantCulture) }
            };
            if (survey.Length > 0) rows.Add(new[] { "Survey unit mean", Num(survey.Average()) });
            if (dcglemc > 0) rows.Add(new[] { "Measurements above the DCGLemc (" + Num(dcglemc) + ")", survey.Count(x => x > dcglemc).ToString(CultureInfo.InvariantCulture) });
            return rows;
        }

        private static string Design(string name)
        {
            return string.IsNullOrEmpty(name) ? "" : ": " + name;
        }

        // Not called by the program.
        public void set_HotSpotGridArea(ref double p0) { throw new NotSupportedException(); }
        public Array get_SurveyData() { throw new NotSupportedException(); }
        public void set_SurveyData(ref Array p0) { throw new NotSupportedException(); }
        public void set_SurveyArea(ref double p0) { throw new NotSupportedException(); }
        public double get_SurveyArea() { throw new NotSupportedException(); }
        public void set_SampleN(ref int p0) { throw new NotSupportedException(); }
        public int get_SampleN() { throw new NotSupportedException(); }
        public void set_SampleNAlternative(ref int p0) { throw new NotSupportedException(); }
        public int get_SampleNAlternative() { throw new NotSupportedException(); }
        public void set_DCGLw(ref double p0) { throw new NotSupportedException(); }
        public double get_DCGLw() { throw new NotSupportedException(); }
        public void set_DCGLemc(ref double p0) { throw new NotSupportedException(); }
        public double get_DCGLemc() { throw new NotSupportedException(); }
        public void set_LBGR(ref double p0) { throw new NotSupportedException(); }
        public double get_LBGR() { throw new NotSupportedException(); }
        public void set_SigmaValue(ref double p0) { throw new NotSupportedException(); }
        public double get_SigmaValue() { throw new NotSupportedException(); }
        public void set_Alpha(ref double p0) { throw new NotSupportedException(); }
        public double get_Alpha() { throw new NotSupportedException(); }
        public void set_Beta(ref double p0) { throw new NotSupportedException(); }
        public double get_Beta() { throw new NotSupportedException(); }
        public void SaveMARSSIMParameters(ref DAO.Database adbDataBase, ref string asContaminantSelected, ref double adDCGLw, ref double adDCGLemc, ref double adLBGR, ref double adSigma, ref double adAlpha, ref double adBeta, ref bool abProceed) { throw new NotSupportedException(); }
        public void EditMARSSIMParameters(ref DAO.Database adbDataBase, ref string asContaminantSelected, ref bool abProceed) { throw new NotSupportedException(); }
        public void AddMARSSIMTableToAccessDatabase(ref DAO.Database adbMARSSIMTableDatabase, ref DAO.Database adbSADAFile) { throw new NotSupportedException(); }
        public void MARSSIMInstrumentCheck(ref DAO.Database adbDataBase, ref string asContaminantSelected, ref bool abInstrumentCheckPassed) { throw new NotSupportedException(); }
        public void MARSSIMSampleDesignStep1(ref DAO.Database adbDataBase, ref string asContaminantSelected, ref int alTestType, ref double adSurveyArea, ref bool abInstrumentCheckPassed, ref string asHTMLReportDirectory, ref string asHTMLReportName, ref bool abOK) { throw new NotSupportedException(); }
        public void MARSSIMSampleDesignStep2(ref DAO.Database adbDataBase, ref bool abInstrumentCheckPassed, ref double adHotSpotSize, ref int alSampleSizeOriginal, ref double adProbabilityOriginal, ref int alSampleSizeAlternative, ref double adProbabilityAlternative, ref int alSampleSizeFinal, ref bool abOK) { throw new NotSupportedException(); }
    }
}
