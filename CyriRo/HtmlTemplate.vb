' Builds the static HTML page that a WebView2 host shows as a live meter readings table. The page
' has a three-row header and two placeholders, {MeterTime} and {TableRows}, which the caller must
' replace before loading it. Its embedded script highlights whichever row is clicked. On
' right-click it suppresses the browser menu and posts the row's position and cell text back to
' the host through window.chrome.webview.postMessage. No state is kept on the .NET side, and every
' call returns the same text.
Imports CyriRo
Namespace Global.CyriRo
''' <summary>
''' Holds only a shared method, so callers use it without creating an instance.
''' </summary>
Public Class HtmlTemplate
    ''' <summary>
    ''' The header spans 25 columns: 19 plus 6 in the title row, and below that Meter, Phase, Load,
    ''' Type, CT, three Volts, three Amps, four kW, four kVAr, four Power Factor, kWh and kVArh.
    ''' Each row placed in {TableRows} therefore needs 25 cells in that order for the grid to line
    ''' up. The braces are plain text rather than VB interpolation, so a string replace on the
    ''' returned value fills them.
    ''' </summary>
    Public Shared Function GetTemplate() As String
        ' HTML attributes use single quotes so this literal needs no doubled quotes. Right-click
        ' handlers are attached once at DOMContentLoaded, so only rows present in the loaded
        ' markup send messages. The index counts every tr in the table, header rows included, so
        ' the first data row reports 3. Its message reads RightClickRow:3: followed by the cells'
        ' text joined by tabs, and because cell text may contain colons, only the first two colons
        ' separate fields. The highlight class is marked important so it wins over the even-row
        ' and hover backgrounds.
        Return "
        <!DOCTYPE html>
        <html lang='en'>
        <head>
            <meta charset='UTF-8'>
            <meta name='viewport' content='width=device-width, initial-scale=1.0'>
            <style>
                body {
                    font-family: 'Segoe UI', Tahoma, Geneva, Verdana, sans-serif;
                    background-color: #f4f4f9;
                    margin: 0;
                    padding: 10px; /* Reduced padding */
                }
                table {
                    width: 100%;
                    border-collapse: collapse;
                    background-color: #fff;
                    box-shadow: 0 0 10px rgba(0, 0, 0, 0.1); /* Slightly reduced shadow */
                    border-radius: 5px; /* Reduced border radius */
                    overflow: hidden;
                    font-size: 12px; /* Smaller font size */
                }
                th, td {
                    padding: 6px; /* Reduced padding */
                    text-align: center;
                    border: 1px solid #ddd; /* Subtle border for grid lines */
                }
                th {
                    background-color: #4a90e2;
                    color: white;
                    font-weight: bold;
                }
                th.colspan {
                    background-color: #4a90e2;
                    color: white;
                }
                tr:nth-child(even) {
                    background-color: #f2f2f2;
                }
                tr:hover {
                    background-color: #e9f1f7;
                }
                .header1 {
                    background-color: #4a90e2;
                    color: white;
                    text-align: left;
                    font-weight: bold;
                    padding-left: 10px; /* Reduced padding */
                }
                .header2 {
                    background-color: #4a90e2;
                    color: white;
                    text-align: right;
                    font-weight: bold;
                    padding-right: 10px; /* Reduced padding */
                }
                .highlight {
                            background-color: #e0f7fa !important; /* Light blue background for highlight */
                            //font-weight: bold; /* Optional: Make the text bold */
                }
            </style>
           <script>
            document.addEventListener('DOMContentLoaded', function () {
                document.querySelectorAll('table tr').forEach(function (row, index) {
                    row.addEventListener('contextmenu', function (event) {
                        event.preventDefault();

                        // Remove highlight from previously highlighted row
                        document.querySelectorAll('.highlight').forEach(function (highlightedRow) {
                            highlightedRow.classList.remove('highlight');
                        });

                        // Add highlight to the clicked row
                        row.classList.add('highlight');

                        // Send row index and data back to WebView2
                        const rowData = Array.from(row.cells).map(cell => cell.innerText).join('\t');
                        window.chrome.webview.postMessage(`RightClickRow:${index}:${rowData}`);
                    });
                });
            });
            document.addEventListener('click', function (event) {
                // If there is a custom context menu, hide it here.
                                const contextMenu = document.querySelector('#contextMenu'); // Assuming you have a custom context menu
                                if (contextMenu) {
                                    contextMenu.style.display = 'none'; // Hide the context menu on left-click
                                }

                const row = event.target.closest('tr'); // Find the closest <tr> ancestor
                if (!row || !row.parentNode) return;    // Ensure it's a valid row

                // Remove highlights from all rows
                document.querySelectorAll('tr').forEach(function (tr) {
                    tr.classList.remove('highlight');
                });

                // Highlight the clicked row
                row.classList.add('highlight');
            });
        </script>
        </head>
        <body>
            <table>
                <tr>
                    <th class='header1' colspan='19'>Live Meter Readings</th>
                    <th class='header2' colspan='6'>Meter Time: {MeterTime}</th>
                </tr>
                <tr>
                    <th rowspan='2'>Meter</th>
                    <th rowspan='2'>Phase</th>
                    <th rowspan='2'>Load</th>
                    <th rowspan='2'>Type</th>
                    <th rowspan='2'>CT</th>
                    <th colspan='3'>Volts</th>
                    <th colspan='3'>Amps</th>
                    <th colspan='4'>Power kW</th>
                    <th colspan='4'>kVAr</th>
                    <th colspan='4'>Power Factor</th>
                    <th rowspan='2'>kWh</th>
                    <th rowspan='2'>kVArh</th>
                </tr>
                <tr>
                    <th>1</th>
                    <th>2</th>
                    <th>3</th>
                    <th>1</th>
                    <th>2</th>
                    <th>3</th>
                    <th>1</th>
                    <th>2</th>
                    <th>3</th>
                    <th>Sys</th>
                    <th>1</th>
                    <th>2</th>
                    <th>3</th>
                    <th>Sys</th>
                    <th>1</th>
                    <th>2</th>
                    <th>3</th>
                    <th>Sys</th>
                </tr>
                {TableRows}
            </table>
        </body>
        </html>"
    End Function
End Class
End Namespace
