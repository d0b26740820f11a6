using System;
using System.Drawing;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Text;
namespace ASPSlider
{
	public class ASPSlider : System.Web.UI.UserControl
	{
		protected System.Web.UI.WebControls.TextBox TextBox1;
		protected System.Web.UI.HtmlControls.HtmlTable tblMain;
		protected System.Web.UI.HtmlControls.HtmlTableRow trSliderText;
		protected System.Web.UI.HtmlControls.HtmlTableCell tdSliderImg;
		protected System.Web.UI.HtmlControls.HtmlTableCell tdMin;
		protected System.Web.UI.HtmlControls.HtmlTableCell tdMax;
		protected System.Web.UI.WebControls.Image imgSlider;
		protected System.Web.UI.WebControls.Literal Literal1;
		private int minValue=0;
		private int maxValue=100;int tbl_width;
		private int cursorWidth=32;
		private string callbackFnName="";
		protected System.Web.UI.HtmlControls.HtmlInputHidden txtSliderPos;

		private void Page_Load(object sender, System.EventArgs e)
		{
			// Falls back to a 200px width when none is set, and takes the pixel count from it
			// when SliderWidth was not set.
			if(tblMain.Width=="")
				tblMain.Width="200px";
			if(tbl_width==0)
				tbl_width=UnitStrToInt(tblMain.Width);
			if(this.ViewState["currentValue"]==null)
				this.ViewState["currentValue"]=int.MinValue;

			if(this.Page.IsPostBack)
			{
				// On postback the thumb is placed from the pixel offset the client script wrote
				// into the hidden field, not from the value.
				if(txtSliderPos.Value != string.Empty)
					imgSlider.Style.Add("LEFT",int.Parse(txtSliderPos.Value).ToString() + "px");
			}
			else
			{
				// currentValue defaults to int.MinValue, so on the first request CurrentValue must
				// be set within MinValue..MaxValue before Load, or this throws.
				if(!((int)this.ViewState["currentValue"]<=MaxValue &&
					(int)this.ViewState["currentValue"]>= MinValue ))
					throw new Exception("CurrentValue cannot be greater than MaxValue and less than MinValue");
				ResetSlider();

			}
		}

		protected override void OnInit(EventArgs e)
		{
			//
			// CODEGEN: This call is required by the ASP .NET Web Form Designer.
			//
			InitializeComponent();
			// Handlers are wired before base.OnInit so that Load and PreRender are hooked before
			// those events fire.
			base.OnInit(e);
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.Load += new System.EventHandler(this.Page_Load);
			this.PreRender+=new EventHandler(this.ASPSlider_PreRender);
		}
		#region New Properties Implementation
		//
		// These properties are additional properties which were added to the original
		// Control, to impart more control over the functionality of the control.

		// These are the Properties The user needs to set mandatorily.
		//1. Corresponding min Value
		public int MinValue
		{
			get
			{
				return minValue;
			}
			set
			{
				minValue = value;
			}
		}
		// 2. Corresponding max Value
		public int MaxValue
		{
			get
			{
				return maxValue;
			}
			set
			{
				maxValue = value;
			}
		}
		// 3. Slider Layout Width
		public string SliderWidth
		{
			set
			{
				try
				{
					tblMain.Style.Add("WIDTH",value);
					// The pixel count is kept for the server-side position calculation in
					// ResetSlider.
					tbl_width = UnitStrToInt(value);
				}
				catch(Exception ex)
				{
					throw new Exception("Invalid value specified for SliderWidth. " + ex.ToString());
				}
			}
		}

		// These are all user optional.

		//1. The Height of the Slider Base
		public string SliderHeight
		{
			set
			{
				tdSliderImg.Style.Add("HEIGHT",value);
			}

		}

		//2. The URL of the Image to show as the slider
		public string SliderImageURL
		{
			set
			{
				imgSlider.ImageUrl = value;
			}
		}
		//3. The URL of the Bg Image of the Slider Base
		public string ScaleBgImageURL
		{
			set
			{
				tdSliderImg.Attributes.Add("background",value);
			}
		}
		//4. The color of the Bg Image of the Slider Base
		public string ScaleBgColor
		{
			set
			{
				tdSliderImg.Attributes.Add("bgcolor",value);
			}
		}


		//5. The Style of the Label under the slider
		public string ValueLabelClass
		{
			set
			{
				tdMin.Attributes.Add("class",value);
				tdMax.Attributes.Add("class",value);
			}
		}
		//6. The style of the label above the slider
		public string MiddleTextClass
		{
			set
			{
				TextBox1.CssClass = value;
			}
		}
		//7. The Border Color of the control
		public string SliderBorderColor
		{
			set
			{
				tblMain.Attributes.Add("borderColor",value);
			}
		}
		//8. The Border width of the control
		public string SliderBorderSize
		{
			set
			{
				tblMain.Attributes.Add("border",value);
			}
		}
		public string OnChangeClientCallBack
		{
			set
			{
				callbackFnName = value;
			}
		}
		#endregion

		public int CurrentValue
		{
			get
			{
				// An empty text box reads as MinValue.
				if(TextBox1.Text=="")
					return MinValue;
				else
					return int.Parse(TextBox1.Text);
			}
			set
			{
				// The value is kept in ViewState so ResetSlider and later requests see it.
				this.ViewState["currentValue"]=value;
				TextBox1.Text = value.ToString();
				ResetSlider();
			}
		}

		private void ASPSlider_PreRender(object sender, System.EventArgs e)
		{
			StringBuilder sb = new StringBuilder();
			// Every script name carries ClientID so that several sliders on one page keep separate
			// state and functions.
			string divmouseOverFnName = "divMouseOver" + this.ClientID;
			string toggleMouseFnName = "toggleMouseFlag" + this.ClientID;
			string oldMousePosVarName = "oldmousepos" + this.ClientID;

			sb.Append("<script>");
			sb.Append("var mouseDown" + this.ClientID+" =false;");
			sb.Append("var "+oldMousePosVarName +"=0;"); 


			sb.Append("function " + divmouseOverFnName + "()");
			sb.Append("{var cursorWidth="+ cursorWidth.ToString() + ";");
			sb.Append("var cursorOffest = cursorWidth/2;");


			sb.Append("var maxValue="+ maxValue.ToString()+ ";");
			sb.Append("var minValue="+ minValue.ToString()+ ";");

			sb.Append("var mainTdWidth = parseInt(document.getElementById('" + tblMain.ClientID + "').style.width);");

			sb.Append("var baseLeft= parseInt(document.getElementById('" + tblMain.ClientID + "').style.posLeft);");
			sb.Append("var baseRight =parseInt(document.getElementById('" + tblMain.ClientID + "').style.posLeft)+mainTdWidth;");

			// The thumb moves only while dragging is toggled on and the pointer lies between the
			// base's left edge plus half the cursor and its right edge.
			sb.Append("if(mouseDown" + this.ClientID+"==true && ( (baseLeft+cursorOffest) <= event.x)&& (event.x <= (baseRight)) )");
			sb.Append("{var diff = Math.abs(event.x-" + oldMousePosVarName + ");");
			sb.Append("if(event.x>=" + oldMousePosVarName + ") ");
			sb.Append("document.getElementById('" + imgSlider.ClientID + "').style.posLeft=event.x-cursorOffest ;");
			sb.Append("else ");
			sb.Append("if(event.x<"  + oldMousePosVarName + ") ");
			sb.Append("document.getElementById('" + imgSlider.ClientID + "').style.posLeft=document.getElementById('" + imgSlider.ClientID + "').style.posLeft-diff;");

			sb.Append("if(parseInt(document.getElementById('" + imgSlider.ClientID + "').style.posLeft)<baseLeft)");
			sb.Append("{document.getElementById('" + imgSlider.ClientID + "').style.posLeft=baseLeft;");		
			// If the thumb passed the left edge, it is clamped there and the last pointer position
			// is reset to match.
			sb.Append(""+oldMousePosVarName + "=baseLeft;}");
			sb.Append("else ");
			sb.Append(""+oldMousePosVarName + "=event.x;");



			// The value is posLeft*(max-min)/(mainTdWidth-cursorOffest-1)+min, rounded up. With
			// width 200, cursor 32 (offset 16) and range 0..100, posLeft 91 gives ceil(9100/183) =
			// 50.
			sb.Append("document.getElementById('" + TextBox1.ClientID + "').value = Math.ceil((parseInt(document.getElementById('" + imgSlider.ClientID + "').style.posLeft)*(maxValue-minValue))/(mainTdWidth-cursorOffest-1))+minValue;");

			sb.Append("document.getElementById('" + txtSliderPos.ClientID + "').value=document.getElementById('" + imgSlider.ClientID + "').style.posLeft;");

			// When a callback name is given, it is called with the new value after each move.
			if(callbackFnName=="")
				sb.Append("}"
					+"}");
			else
				sb.Append("}"
					+"eval(\"" + callbackFnName + "(document.getElementById('" + TextBox1.ClientID + "').value)\");"
					+"}");

			sb.Append("function " + toggleMouseFnName + "()");
			// A click toggles dragging, so the first click starts it and the next stops it.
			sb.Append("{mouseDown" + this.ClientID +"=!mouseDown" + this.ClientID +";}");

			sb.Append("</script>");
			tdSliderImg.Attributes["onmousemove"] = divmouseOverFnName + "()";
			tblMain.Attributes["onmousemove"] = divmouseOverFnName + "()";
			tblMain.Attributes["onclick"] = toggleMouseFnName + "()";


			Literal1.Text = sb.ToString();
			tdMin.InnerText=minValue.ToString();
			tdMax.InnerText=maxValue.ToString();

		}

		private int UnitStrToInt(string unitstr)
		{
			string result = "";
			for(int i=0;i<unitstr.Length;i++)
			{
				if(char.IsNumber(unitstr[i]))
					result += unitstr[i];
				else
					break;
			}
			// Only leading digits count: "250px" gives 250. An empty string or one starting with a
			// non-digit throws, which the SliderWidth setter wraps.
			return int.Parse(result);
		}
		private void ResetSlider()
		{
			//Create a variable which has our calculated left value for the
			// image control.
			int left_slider = ( (tbl_width-16) * ((int)this.ViewState["currentValue"]- MinValue) / (System.Math.Abs(MaxValue - MinValue) ) );
			//Set the new style with the above value
			imgSlider.Style.Add("LEFT",left_slider.ToString() + "px");
			//Set the new value of the hidden text box
			txtSliderPos.Value = left_slider.ToString();
			//Update the textbox with the current value to show
			TextBox1.Text = this.ViewState["currentValue"].ToString();
		}

	}
}
