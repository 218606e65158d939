// Stand-in for the Crystal Reports runtime: ReportDocument keeps the report's name, the data
// rows and the parameters the program gives it; printing it or showing it in the viewer writes
// them to reports.txt beside the program (see ReportFile.cs). Only the members the program
// uses are here.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using CrystalDecisions.Shared;
using ReportStandIn;

namespace CrystalDecisions.Shared
{
    public enum PaperSize
    {
        DefaultPaperSize = 0,
    }

    public interface IParameterField
    {
        string Name { get; }
    }

    public class ExportOptions
    {
    }

    public class RequestContext
    {
    }
}

namespace CrystalDecisions.ReportSource
{
    public interface ICachedReport
    {
        CrystalDecisions.CrystalReports.Engine.ReportDocument CreateReport();
        string GetCustomizedCacheKey(RequestContext request);
        bool IsCacheable { get; set; }
        bool ShareDBLogonInfo { get; set; }
        TimeSpan CacheTimeOut { get; set; }
    }

    public static class CachedReportConstants
    {
        public static readonly TimeSpan DEFAULT_TIMEOUT = TimeSpan.FromHours(48);
    }
}

namespace CrystalDecisions.CrystalReports.Engine
{
    public class PrintOptions
    {
        public PaperSize PaperSize { get; set; }
    }

    public class Section
    {
        internal Section(int index) { Name = "Section" + (index + 1); }
        public string Name { get; }
    }

    public class Sections
    {
        readonly List<Section> list = new List<Section>();
        public Section this[int index]
        {
            // Any index gets a section, made on first use; in Crystal Reports only the sections of
            // the loaded report exist.
            get
            {
                while (list.Count <= index) list.Add(new Section(list.Count));
                return list[index];
            }
        }
    }

    public class ReportDefinition
    {
        public Sections Sections { get; } = new Sections();
    }

    public class ParameterFieldDefinition : IParameterField
    {
        internal ParameterFieldDefinition(string name) { Name = name; }
        public string Name { get; }
    }

    /// <summary>The parameters given to the report so far, in the order first set.</summary>
    public class ParameterFieldDefinitions
    {
        internal readonly List<ParameterFieldDefinition> List = new List<ParameterFieldDefinition>();
        public ParameterFieldDefinition this[int index] { get { return List[index]; } }
        public ParameterFieldDefinition this[string name] { get { return List.Find(p => string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase)); } }
    }

    public class DataDefinition
    {
        public ParameterFieldDefinitions ParameterFields { get; } = new ParameterFieldDefinitions();
    }

    public class ReportDocument : Component
    {
        readonly ReportRecord record = new ReportRecord();

        public PrintOptions PrintOptions { get; } = new PrintOptions();
        public DataDefinition DataDefinition { get; } = new DataDefinition();
        public ReportDefinition ReportDefinition { get; } = new ReportDefinition();

        public void Load(string filename)
        {
            record.SetNameFromPath(filename);
        }

        public void SetDataSource(object dataSet)
        {
            record.SetRows(dataSet);
        }

        public void SetParameterValue(string name, object val)
        {
            record.SetParameter(name, val);
            // The parameter definitions grow as values are set, where Crystal Reports lists the
            // parameters defined in the loaded report.
            if (DataDefinition.ParameterFields[name] == null) DataDefinition.ParameterFields.List.Add(new ParameterFieldDefinition(name));
        }

        /// <summary>
        /// Nothing reaches a printer: only the copy count goes into the record, and the page range
        /// and collation are ignored.
        /// </summary>
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            record.Write("printed x" + nCopies);
        }

        internal string Show()
        {
            return record.Write("shown");
        }
    }

    /// <summary>A report class compiled into the program loads the report its ResourceName names.</summary>
    public class ReportClass : ReportDocument
    {
        public ReportClass()
        {
            Load(ResourceName);
        }

        public virtual string ResourceName { get; set; }
    }
}

namespace CrystalDecisions.Windows.Forms
{
    /// <summary>A plain control: a report given to it is written to the report file and its
    /// record is shown as text.</summary>
    public class CrystalReportViewer : UserControl
    {
        readonly TextBox text = new TextBox { Multiline = true, ReadOnly = true, Dock = DockStyle.Fill, ScrollBars = ScrollBars.Both };
        object source;

        public CrystalReportViewer()
        {
            Controls.Add(text);
        }

        public int ActiveViewIndex { get; set; }
        public bool DisplayGroupTree { get; set; }
        public string SelectionFormula { get; set; }
        public bool ShowCloseButton { get; set; }
        public bool ShowExportButton { get; set; }
        public bool ShowGroupTreeButton { get; set; }
        public bool ShowRefreshButton { get; set; }
        public string ViewTimeSelectionFormula { get; set; }

        public object ReportSource
        {
            get { return source; }
            set
            {
                source = value;
                var doc = value as CrystalDecisions.CrystalReports.Engine.ReportDocument;
                // The viewer shows the record text in place of the rendered report.
                text.Text = doc == null ? "" : doc.Show();
            }
        }
    }
}
