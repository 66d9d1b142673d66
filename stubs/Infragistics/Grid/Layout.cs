// Stand-in for the vendor's grid library (Infragistics UltraWinGrid), written for this project.
// The display layout: bands, overrides, value lists and the settings the code reads back.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinGrid
{
    public class UltraGridLayout
    {
        internal UltraGridBase Grid;
        private ViewStyle viewStyle = ViewStyle.MultiBand;
        private ViewStyleBand viewStyleBand = ViewStyleBand.Vertical;
        private Appearance appearance, captionAppearance;
        private DefaultableBoolean captionVisible = DefaultableBoolean.Default;
        private AutoFitStyle autoFitStyle;

        public UltraGridLayout() { Bands = new BandsCollection(this); BandsSerializer = new BandsSerializerCollection(); Override = new UltraGridOverride(this); }
        internal UltraGridLayout(UltraGridBase grid) : this() { Grid = grid; }

        public BandsCollection Bands { get; }
        public BandsSerializerCollection BandsSerializer { get; }
        public UltraGridOverride Override { get; }
        public bool ForceSerialization { get; set; }
        public GroupByBox GroupByBox { get; } = new GroupByBox();
        public AddNewBox AddNewBox { get; } = new AddNewBox();
        public ValueListsCollection ValueLists { get; } = new ValueListsCollection();
        public AppearancesCollection Appearances { get; } = new AppearancesCollection();
        public RowScrollRegionsCollection RowScrollRegions => Grid?.RowScrollRegionsInternal;
        public RowsCollection Rows => Grid?.Rows;

        public ViewStyle ViewStyle { get => viewStyle; set { viewStyle = value; Changed(true); } }
        public ViewStyleBand ViewStyleBand { get => viewStyleBand; set { viewStyleBand = value; Changed(true); } }
        public AutoFitStyle AutoFitStyle { get => autoFitStyle; set { autoFitStyle = value; Changed(false); } }
        public Appearance Appearance { get => appearance ?? (appearance = new Appearance()); set { appearance = value; Changed(false); } }
        public Appearance CaptionAppearance { get => captionAppearance ?? (captionAppearance = new Appearance()); set => captionAppearance = value; }
        public DefaultableBoolean CaptionVisible { get => captionVisible; set { captionVisible = value; Grid?.UpdateCaption(); } }
        public string Caption { get => Grid?.Text ?? ""; set { if (Grid != null) Grid.Text = value; } }
        public int MaxBandDepth { get; set; } = 100;
        public ScrollBounds ScrollBounds { get; set; }
        public ScrollStyle ScrollStyle { get; set; }
        public TabNavigation TabNavigation { get; set; } = TabNavigation.NextCell;
        public UIElementBorderStyle BorderStyle { get; set; }
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public bool UseFixedHeaders { get; set; }
        public DefaultableBoolean RowSelectors { get => Override.RowSelectors; set => Override.RowSelectors = value; }
        public RowConnectorStyle RowConnectorStyle { get; set; }
        public Color RowConnectorColor { get; set; }
        public Scrollbars Scrollbars { get; set; } = Scrollbars.Default;

        internal void Changed(bool structure) { Grid?.LayoutChanged(structure); }

        internal bool GroupByActive => viewStyleBand == ViewStyleBand.OutlookGroupBy;
    }

    // Bands the designer files put on the layout before the data source is bound.
    public class BandsSerializerCollection : IEnumerable<UltraGridBand>
    {
        internal readonly List<UltraGridBand> List = new List<UltraGridBand>();
        public void Add(UltraGridBand band) { if (band != null) List.Add(band); }
        public int Count => List.Count;
        public IEnumerator<UltraGridBand> GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => List.GetEnumerator();
    }

    public class UltraGridOverride
    {
        internal UltraGridLayout Layout;
        internal UltraGridBand Band;
        private Appearance activeRowAppearance, activeCellAppearance, cellAppearance, cellButtonAppearance, headerAppearance,
            rowAppearance, rowSelectorAppearance, summaryValueAppearance, groupByRowAppearance, cardAreaAppearance, templateAddRowAppearance;
        private AllowAddNew allowAddNew;
        private DefaultableBoolean allowUpdate, allowRowFiltering, rowSelectors;
        private HeaderClickAction headerClickAction;
        private TipStyle tipStyleCell;
        private string groupByRowDescriptionMask;

        public UltraGridOverride() { }
        internal UltraGridOverride(UltraGridLayout layout) { Layout = layout; }
        internal UltraGridOverride(UltraGridBand band) { Band = band; }

        private void Changed(bool structure)
        {
            var layout = Layout ?? Band?.Layout;
            layout?.Changed(structure);
        }

        public AllowAddNew AllowAddNew { get => allowAddNew; set { allowAddNew = value; Changed(false); } }
        public TipStyle TipStyleCell { get => tipStyleCell; set => tipStyleCell = value; }
        public TipStyle TipStyleRowConnector { get; set; }
        public TipStyle TipStyleScroll { get; set; }
        public HeaderClickAction HeaderClickAction { get => headerClickAction; set => headerClickAction = value; }
        public RowSizing RowSizing { get; set; }
        public AllowColSizing AllowColSizing { get; set; }
        public DefaultableBoolean AllowUpdate { get => allowUpdate; set { allowUpdate = value; Changed(false); } }
        public DefaultableBoolean AllowDelete { get; set; }
        public string NullText { get; set; }
        public SelectType SelectTypeGroupByRow { get; set; }
        public SelectType SelectTypeRow { get; set; }
        public SelectType SelectTypeCol { get; set; }
        public SelectType SelectTypeCell { get; set; }
        public ShowExpansionIndicator ExpansionIndicator { get; set; }
        public DefaultableBoolean AllowRowFiltering { get => allowRowFiltering; set { allowRowFiltering = value; Changed(false); } }
        public DefaultableBoolean WrapHeaderText { get; set; }
        public AllowColMoving AllowColMoving { get; set; }
        public UIElementBorderStyle BorderStyleCell { get; set; }
        public UIElementBorderStyle BorderStyleRow { get; set; }
        public RowFilterMode RowFilterMode { get; set; }
        public DefaultableBoolean SummaryFooterCaptionVisible { get; set; }
        public DefaultableBoolean RowSelectors { get => rowSelectors; set { rowSelectors = value; Changed(false); } }
        public ColumnAutoSizeMode ColumnAutoSizeMode { get; set; }
        public CellClickAction CellClickAction { get; set; }
        public int CellPadding { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public HeaderStyle RowSelectorStyle { get; set; }
        public string GroupByRowDescriptionMask { get => groupByRowDescriptionMask; set { groupByRowDescriptionMask = value; Changed(true); } }
        public GroupByRowInitialExpansionState GroupByRowInitialExpansionState { get; set; }
        public GroupBySummaryDisplayStyle GroupBySummaryDisplayStyle { get; set; }
        public DefaultableBoolean GroupByColumnsHidden { get; set; }
        public SummaryDisplayAreas SummaryDisplayArea { get; set; }
        public ColumnSizingArea ColumnSizingArea { get; set; }

        public Appearance ActiveRowAppearance { get => activeRowAppearance ?? (activeRowAppearance = new Appearance()); set { activeRowAppearance = value; Changed(false); } }
        public Appearance ActiveCellAppearance { get => activeCellAppearance ?? (activeCellAppearance = new Appearance()); set => activeCellAppearance = value; }
        public Appearance CellAppearance { get => cellAppearance ?? (cellAppearance = new Appearance()); set { cellAppearance = value; Changed(false); } }
        public Appearance CellButtonAppearance { get => cellButtonAppearance ?? (cellButtonAppearance = new Appearance()); set => cellButtonAppearance = value; }
        public Appearance HeaderAppearance { get => headerAppearance ?? (headerAppearance = new Appearance()); set => headerAppearance = value; }
        public Appearance RowAppearance { get => rowAppearance ?? (rowAppearance = new Appearance()); set { rowAppearance = value; Changed(false); } }
        public Appearance RowSelectorAppearance { get => rowSelectorAppearance ?? (rowSelectorAppearance = new Appearance()); set => rowSelectorAppearance = value; }
        public Appearance SummaryValueAppearance { get => summaryValueAppearance ?? (summaryValueAppearance = new Appearance()); set => summaryValueAppearance = value; }
        public Appearance GroupByRowAppearance { get => groupByRowAppearance ?? (groupByRowAppearance = new Appearance()); set => groupByRowAppearance = value; }
        public Appearance CardAreaAppearance { get => cardAreaAppearance ?? (cardAreaAppearance = new Appearance()); set => cardAreaAppearance = value; }
        public Appearance TemplateAddRowAppearance { get => templateAddRowAppearance ?? (templateAddRowAppearance = new Appearance()); set => templateAddRowAppearance = value; }

        internal Appearance ActiveRowAppearanceIfSet => activeRowAppearance;
        internal Appearance CellAppearanceIfSet => cellAppearance;
        internal Appearance RowAppearanceIfSet => rowAppearance;
        internal Appearance CellButtonAppearanceIfSet => cellButtonAppearance;
    }

    public class GroupByBox
    {
        private Appearance appearance;
        public string Prompt { get; set; } = "";
        public Appearance Appearance { get => appearance ?? (appearance = new Appearance()); set => appearance = value; }
        public Appearance BandLabelAppearance { get; set; }
        public Appearance PromptAppearance { get; set; }
        public bool Hidden { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public GroupByBoxStyle Style { get; set; }
    }

    public class AddNewBox
    {
        public string Prompt { get; set; } = "";
        public bool Hidden { get; set; } = true;
    }

    public class RowScrollRegion
    {
        internal UltraGridBase Grid;
        internal RowScrollRegion(UltraGridBase grid) { Grid = grid; }

        public void Scroll(RowScrollAction action) => Grid?.ScrollRows(action);
        public void ScrollRowIntoView(UltraGridRow row) => Grid?.ScrollRowIntoView(row);
    }

    public class RowScrollRegionsCollection : IEnumerable<RowScrollRegion>
    {
        private readonly List<RowScrollRegion> list = new List<RowScrollRegion>();
        /// <summary>
        /// The list holds only the region passed to the constructor, and nothing here can add
        /// another. So this stub always reports a single row scroll region, while Infragistics lets
        /// the grid be split into several.
        /// </summary>
        internal RowScrollRegionsCollection(RowScrollRegion first) { list.Add(first); }
        public RowScrollRegion this[int index] => list[index];
        public int Count => list.Count;
        public IEnumerator<RowScrollRegion> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    public class GridEventManager
    {
        private readonly HashSet<GridEventIds> disabled = new HashSet<GridEventIds>();
        public void SetEnabled(GridEventIds id, bool enabled) { if (enabled) disabled.Remove(id); else disabled.Add(id); }
        public bool IsEnabled(GridEventIds id) => !disabled.Contains(id);
    }

    public class CheckedListSettings
    {
        public string CheckStateMember { get; set; } = "";
    }

    public class LogicalPageLayoutInfo
    {
        private Appearance pageHeaderAppearance, pageFooterAppearance;
        public string PageHeader { get; set; } = "";
        public string PageFooter { get; set; } = "";
        public Appearance PageHeaderAppearance { get => pageHeaderAppearance ?? (pageHeaderAppearance = new Appearance()); set => pageHeaderAppearance = value; }
        public Appearance PageFooterAppearance { get => pageFooterAppearance ?? (pageFooterAppearance = new Appearance()); set => pageFooterAppearance = value; }
        public int FitWidthToPages { get; set; }
        public int PageHeaderHeight { get; set; }
        public int PageFooterHeight { get; set; }
        public UIElementBorderStyle PageHeaderBorderStyle { get; set; }
        public UIElementBorderStyle PageFooterBorderStyle { get; set; }
    }
}
