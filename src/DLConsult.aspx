<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="DLConsult.aspx.vb" Inherits="Insurance_DLConsult" %>

<!DOCTYPE html>
<html>
<head>
    <title></title>
    <script src="../skel-framework/js/jquery.min.js"></script>
  <script type="text/javascript" src="../ställ/js/highcharts.js"></script>

    <script src="../Js/json2.js" type="text/javascript"></script>
    <script src="../Js/si.files.js" type="text/javascript"></script>
    <script src="../skel-framework/js/jquery.uicombos.js" type="text/javascript"></script>

    <script src="../Js/DLConsult.js?V9" type="text/javascript"></script>
    <script src="../skel-framework/js/jquery.fancybox-1.3.4.js"></script>
    <link href="../skel-framework/css/jquery.fancybox-1.3.4.css" rel="stylesheet" />
    <link href="../skel-framework/themes/default/css/PopupStyleSheet.css?V4" rel="stylesheet" />
    <link href="../skel-framework/themes/default/css/PatientStyleSheet.css" rel="stylesheet" />
    <link href="../Css/consultation.css" rel="stylesheet" />

    <script type="text/javascript">
        $(document).ready(function () {

              if ('<%= HttpUtility.JavaScriptStringEncode(Request("Page")) %>' == "FirstReview") {
                  $("#divOpTitle").html('1st Review');
              }
              else if ('<%= HttpUtility.JavaScriptStringEncode(Request("Page")) %>' == "Review") {
                $("#divOpTitle").html('Review');
                
            }

            ProgressBarLoad();
            AutoPickLoad();
        });
</script>
<style type="text/css">
.visitHIstDisplay { font-family: "Helvetica Neue",Helvetica,Arial,sans-serif;          
                        }
.ICD10_Selector_Select_Wrapper {
width: 100%;
height:300px;

}
.vaccineNotTaken {
padding: 0 0 0 34px;
background-image: url(../img/images.jpg);
background-position: right 0;
background-repeat: no-repeat;
}
.FontM{
    font-size :13px;
}
.UpperCase
{
    text-transform:uppercase;
}
.inputH
{
    height:auto;
}
textarea {
    text-align: start;
    padding: 0;
}
textarea, input[type=text], .si-files li, button {
    color: #4D4D4D;
}
input[type=checkbox], input[type=file], input[type=image], input[type=password], input[type=radio], input[type=search], input[type=submit], select {
    min-height: 21px;
}
.patintHead
{
    color:#000 !important;
}
.NoClick
{
    pointer-events: none;
}
.style5
{
    color: #000000;
}
.style28
{
    font-weight: bold;
}
.divintableaqwe{
    width: 303px;
}
.divintableaqwe div{
    width: 69px;
display: inline-block;
}

ul.ResuMe-Profile {
text-align: left;
list-style: none;
}

ul.ResuMe-Profile  li {
margin-left: 17px;
line-height: 19px;
color: #797979;
padding-left: 21px;
width: 27%;
position: relative;
}
.divintableaqwe input {
float: right;
margin-top: -2px;
}
.divintableaqwe ul {
margin-right: 4px;
}
.Icd_10_table tr.gradeA td, .temp tr.gradeA td {
    text-align: left;
}
.Icd_10_table thead tr th { text-align: left; }
.dtpDoseDate { visibility:hidden;} 
.disabled { pointer-events: none;}

table.FloatingTable
{
    opacity:1 !important;
}

.ScrollAlways
{          
    height: 150px;        
    overflow: auto;   
}

.divintable
{   
    display : inline-block;
    float : right;
}

.divintable input
{   
  width: 14px; 
  height: 15px;
}

.ui-combo-wrap
{
    text-align :center;
}

#QlobalTableBodyDiagnoses, .Icd_10_table tr.gradeA td.fht_td { color: #cc9900; }
</style>

<script type="text/javascript">
    $(document).ready(function () {
        $("#Mnuicons").hide();
        $('.ac-container').hide();

    });

    function SetDocName(DocName) {

        $('#LblDoc').empty().append(DocName);

    }


</script>
    <script src="../skel-framework/js/skel.min.js"></script>
    <script src="../skel-framework/js/skel-layers.min.js"></script>
    <script src="../skel-framework/js/init.js"></script>
</head>
<body>
    <!--//////////////////////////////////////// Form /////////////////////////////////////////////-->
    <form id="DLConsult" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server"></asp:ScriptManager>
        <section id="menuContainer" runat="server" class="ac-container">
                </section>

    <!--//////////////////////////////////Start Right Div/////////////////////////////////////////////////-->
    
     <div id="divOpTitle"></div>
     <div id="divVisitInfo">
     <label id="lblVDCaption" runat="server">
                Visit Date</label>
            <label id="lblVisitDate" runat="server">
            </label>
     </div>

            
            <asp:UpdateProgress ID="updateProgress1" runat="server">
                <ProgressTemplate>
                    <div class="divLoadStatus" style="top: 40px">
                        Working...Please Wait...
                    </div>
                </ProgressTemplate>
            </asp:UpdateProgress>


            <div id="DivPatientInfo" style="margin-top: 32px;">
                <asp:UpdatePanel ID="UpdPanelAllergy" runat="server">
                    <ContentTemplate>
                        <img id="imgPhoto" runat="server" src="../Img/nophoto.png" style="padding: 4px; border-color: rgb(168, 168, 168); height: 43%;" class="LGShadow LGBorder" />
                     
                       <img runat="server" style="position:absolute;margin-top: 117px;left: 147px;" id="btnEmergency" src="../Img/Emergency.png" title="Emergency" visible="false" />
                       <div id="lblPatientId" class="BlueRTCurveBox" runat="server">
                        </div>
                        <div id="DivPatDisesList" class="LGShadow LGBorder"  style="margin-top: -42%; margin-left: -46%; width: 94%;display:none;">
                        </div>

                        <!-- Name <br>-->
                        <div id="lblPatientName" runat="server" class="RedRBCurveBox">
                        </div>
                        <div id="lblInsuranceSchemeStat" runat="server" class="RedRBCurveBox" style="background-color: rgb(21, 129, 58);">
                            <label id="lblInsurSchemeName" runat="server">
                            </label>
                            <img id="imgInsStat" runat="server" src="../Img/umbrella.png" title="Insured" style="position: relative; margin-top: 3px; float: right;" />
                            <img id="imgSchStat" runat="server" src="../Img/Scheme.png" title="Scheme" style="position: relative; margin-top: 3px; float: right;" />
                        </div>
                        
                        <!--Gender/ Age <br>-->
                        <div id="lblPatientAge" runat="server" class="PSub" style="text-align: right; font-weight:bold; font-size: 14px; color: black; line-height: 21px; border-bottom: 1px solid gray; margin-bottom: 5px;">
                        </div>
                        <!--DOB<br>-->
                        <div id="lblPatientDob" runat="server" class="PSub">
                        </div>
                        <div id="lblPatientContact" runat="server" class="PSub">
                        </div>
                        <div id="lblpatientInsurance" runat="server" class="PSub">
                        </div>
                        <div class="PSub" id="lblpatientInsuranceInfo">
                        </div>
                     
                        <div id="lblPatientAddress" runat="server" class="PSub">
                        </div>
                        <div id="lblPatientOccupation" runat="server" class="PSub" style="background-color:rgba(57, 153, 19, 0.16); color: rgb(27, 25, 27); font-weight: bold;padding: 5px;">
                        </div>
                        <div id="LblDocName" runat="server" class="PSub">
                        </div>
                        <div id="lblBillNo" runat="server" class="PSub">
                        </div>         
                    </ContentTemplate>
                </asp:UpdatePanel>
                <label id="lblid" runat="server" class="BlueRoundBox"></label>
            &nbsp;
        <label id="lblname" runat="server" class="RedRoundBox"></label>
            &nbsp;
        <label id="lbldob" runat="server" style="display:none;">
        </label>
            &nbsp;
        <label id="lblAge" runat="server">
        </label>
             &nbsp;
            <label id="LblDoc" runat="server" class="blueOvalBox"></label>
         
        </div>

    </form>
</body>
</html>
