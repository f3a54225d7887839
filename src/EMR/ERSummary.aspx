<!DOCTYPE html>
<html>
<head>
    <title>ER Summary</title>
    <script type="text/javascript" src="/javascript/jquery/jquery.min.js"></script>
    <script type="text/javascript">
        $(document).ready(function () {
            var entryFrom = (<%-- EntryFrom ... OPIP --%>' == 'IP') {
            }
            if ('<%-- Page ... CallFrom --%>' != '') {
            }
            document.title = document.title + ' ' + '<%-- pt_no --%>';
            $('#lnkVisits').click(function () {
                $('#divViewVisitDates').toggle();
                return false;
            });
            var query = 'pt_no=' + '<%-- pt_no ... DoCode --%>';
            $('#divTools [data-url]').click(function () {
                var visitQuery = 'VisitNo=' + '<%-- VisitNo ... reqFrom --%>') == 'ER') {
                    Dynurl = Dynurl + '&' + query;
                } else {
                    Dynurl = Dynurl + '&' + visitQuery;
                }
                window.location.href = Dynurl;
                return false;
            });
            $('#spnDate').click(function () {
                window.open('ERVisitSummary.aspx?pt_no=' + '<%-- pt_no ... VisitNo --%>');
            });
        });
    </script>
</head>
<body>
    <form id="form1" action="#">
        <!-- Dashboard -->
        <div id="PGBorder">
            <div class="TitleDisplay">ER Summary</div>
            <div id="divTools"><a href="#" id="lnkVisits">Previous visits</a></div>
            <div id="SummaryDiv">
                <div style="background-color: #336; color: #fff;">
                    Date:<%-- the header's controls --%>
                </div>
                <%-- the visit list and the hidden fields --%>
            </div>
            <%-- divTreatmentPacs --%>
        </div>
