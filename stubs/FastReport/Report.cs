// Stand-in for the FastReport .NET report engine's Report component: it keeps the report's
// name and the parameters the program sets, and Show writes them to reports.txt beside the
// program instead of opening a preview.
using System.ComponentModel;
using ReportStandIn;

namespace FastReport
{
    public class Report : Component, ISupportInitialize
    {
        readonly ReportRecord record = new ReportRecord();

        /// <summary>The report layout embedded in the form's resources.</summary>
        public string ReportResourceString { get; set; }

        public void Load(string fileName)
        {
            record.SetNameFromPath(fileName);
        }

        public void SetParameterValue(string complexName, object value)
        {
            record.SetParameter(complexName, value);
        }

        public void Show()
        {
            Show(true);
        }

        public void Show(bool modal)
        {
            record.Write("shown");
        }

        public void BeginInit() { }

        public void EndInit() { }
    }
}
