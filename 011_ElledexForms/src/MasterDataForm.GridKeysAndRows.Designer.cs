using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core;
using PGK.Extensions;

namespace Elledex.Forms {
    public partial class MasterDataForm : RibbonForm {

        private void gridControl1_ProcessGridKey( object sender, KeyEventArgs e ) {
            var processed = false;
            try {
                if ( e.Control && e.KeyCode == Keys.V ) {
                    var data = GetClipboardData().Split( new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries );
                    if ( data.Length >= 1 ) {
                        var view = ( GridView )MasterDataGridControl.MainView;
                        var rowHandles = view.GetSelectedRows();
                        var cells = view.GetSelectedCells();
                        if ( (data.Count() >= 2) && rowHandles.Count() == 1 ) {
                            view.ClearSorting();
                            foreach ( var row in data ) {
                                AddRow( view, row );
                                processed = true;
                            }
                        } else if ( data.Count() == 1 && (rowHandles.Count() != 1 || cells.Count() != view.VisibleColumns.Count) ) {
                            ChangeRow( view, data.First() );
                            processed = true;
                        }

                        e.SuppressKeyPress = processed;
                        e.Handled = processed;
                    }
                }
            } catch ( Exception ) {
                throw;
            }
        }

        private static void AddRow( GridView view, string row ) {
            if ( !string.IsNullOrEmpty( row ) ) {
                view.AddNewRow();
                view.GridControl.RefreshDataSource();
                var cells = row.Split( '\t' );
                for ( var i = 0; i <= cells.Length - 1; i++ ) {
                    if ( i >= view.VisibleColumns.Count ) {
                        break;
                    }
                    var rowHandle = view.RowCount - 1;
                    view.FocusedRowHandle = rowHandle;
                    view.SelectRow( rowHandle );
                    view.SetRowCellValue( rowHandle, view.VisibleColumns[i], cells[i] );
                }
            }
        }

        private static void ChangeRow( GridView view, string row ) {
            if ( !string.IsNullOrEmpty( row ) ) {
                var cells = row.Split( '\t' );
                var selection = view.GetSelectedCells();
                foreach ( var rowHandle in selection.Select( _ => _.RowHandle ).Distinct() ) {
                    var selectedCells = selection.Where( _ => _.RowHandle == rowHandle ).ToArray();
                    if ( cells.Length == 1 ) {
                        foreach ( var cell in selectedCells ) {
                            view.SetRowCellValue( rowHandle, cell.Column, cells[0] );
                        }
                    } else {
                        for ( var i = 0; i <= cells.Length - 1; i++ ) {
                            if ( i >= selectedCells.Length ) {
                                break;
                            }
                            view.SetRowCellValue( rowHandle, selectedCells[i].Column, cells[i] );
                        }
                    }
                }
            }
        }

        private bool ModulCats() {
            var path = "";
            try {
                path = Path.Combine( Common.LocalWorkingPath, "info.dat" );
            } catch ( Exception ) {
                path = Path.Combine( Common.GetLocalPath( "" ), "info.dat" );
            }

            var data = "";
            if ( File.Exists( path ) ) {
                data = File.ReadAllText( path );
                if ( data.IsNotEmpty() ) {
                    data = data.Substring( 6 );
                }
            } else {
                return Common.ModulCategories;
            }

            var cats = data[1].ToString() == "1";
            return cats;
        }

    }
}
