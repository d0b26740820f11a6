/*
 * Runs two HTTP tests against the served slider page. The first reads the rendered slider, then
 * posts a new value and position back using the page's own hidden form state. The second requests
 * an out-of-range value and checks the server's error text.
 */
using System.Collections.Specialized;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using Xunit;

// The slider example as scripts/slider.sh serves it.
public class ExamplePageTests
{
    const string Url = "http://127.0.0.1:8002/ASPSlider/example/Default.aspx";

    static string Field(string page, string name)
    {
        string input = Regex.Match(page, "<input[^>]*name=\"" + Regex.Escape(name) + "\"[^>]*>").Value;
        // Takes the value attribute of the first input tag with this name. If the tag or attribute
        // is missing, the result is an empty string.
        return Regex.Match(input, "value=\"([^\"]*)\"").Groups[1].Value;
    }

    [Fact]
    public void PageShowsTheSliderAndKeepsThePostedPosition()
    {
        var client = new WebClient();
        string page = client.DownloadString(Url);
        Assert.Contains(">0</td>", page);
        Assert.Contains(">100</td>", page);
        Assert.Equal("50", Field(page, "Slider1$TextBox1"));
        // (216 - 16) * (50 - 0) / 100
        Assert.Contains("LEFT:100px", page);
        Assert.Equal("100", Field(page, "Slider1$txtSliderPos"));
        Assert.Contains("function divMouseOverSlider1()", page);

        // Echoing back __VIEWSTATE and __EVENTVALIDATION lets the server accept the postback. The
        // test expects position 37 to come back as the LEFT offset as posted, separately from
        // value 19.
        var form = new NameValueCollection {
            { "__VIEWSTATE", Field(page, "__VIEWSTATE") },
            { "__EVENTVALIDATION", Field(page, "__EVENTVALIDATION") },
            { "Slider1$TextBox1", "19" },
            { "Slider1$txtSliderPos", "37" },
            { "btnPost", "Post back" },
        };
        string posted = Encoding.UTF8.GetString(client.UploadValues(Url, form));
        Assert.Contains("LEFT:37px", posted);
        Assert.Equal("19", Field(posted, "Slider1$TextBox1"));
    }

    [Fact]
    public void ValueOutsideTheRangeGivesTheControlsError()
    {
        // A value of 150 lies above the page's 100 maximum, so the server answers with status 500
        // and WebClient throws.
        var error = Assert.Throws<WebException>(() => new WebClient().DownloadString(Url + "?value=150"));
        var response = (HttpWebResponse)error.Response;
        Assert.Equal(HttpStatusCode.InternalServerError, response.StatusCode);
        string body = new System.IO.StreamReader(response.GetResponseStream()).ReadToEnd();
        Assert.Contains("CurrentValue cannot be greater than MaxValue and less than MinValue", body);
    }
}
