<%@ Control Inherits="ASPSlider.ASPSlider" %>
<table id="tblMain" runat="server" cellpadding="0" cellspacing="0">
	<tr id="trSliderText" runat="server">
		<td colspan="2" align="center"><asp:TextBox ID="TextBox1" runat="server" /></td>
	</tr>
	<tr>
		<td id="tdSliderImg" runat="server" colspan="2"><asp:Image ID="imgSlider" runat="server" style="position:relative;" /></td>
	</tr>
	<tr>
		<td id="tdMin" runat="server" align="left"></td>
		<td id="tdMax" runat="server" align="right"></td>
	</tr>
</table>
<input type="hidden" id="txtSliderPos" runat="server" />
<asp:Literal ID="Literal1" runat="server" />
