<%@ Page Language="C#" %>
<%@ Register TagPrefix="uc" TagName="ASPSlider" Src="~/ASPSlider.ascx" %>
<script runat="server">
	// ?value=N sets the slider's value in code; one outside MinValue..MaxValue gives the control's
	// own error.
	protected void Page_Init(object sender, EventArgs e)
	{
		if (Request.QueryString["value"] != null)
			Slider1.CurrentValue = int.Parse(Request.QueryString["value"]);
	}
</script>
<html>
<head><title>ASPSlider example</title></head>
<body>
	<form id="form1" runat="server">
		<uc:ASPSlider ID="Slider1" runat="server" MinValue="0" MaxValue="100" SliderWidth="216px"
			SliderImageURL="~/example/thumb.png" ScaleBgColor="#c0c0c0" CurrentValue="50" />
		<asp:Button ID="btnPost" runat="server" Text="Post back" />
	</form>
</body>
</html>
