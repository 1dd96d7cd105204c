using System.IO;
using System.Net;
using System.Text;
using Xunit;

namespace ClassicWeb.Tests
{
    // CddService.asmx: the cascading lists of the order page (asset types, then the models of a
    // type), called as the page's script calls them (JSON).
    public class CddServiceTests
    {
        static string Call(string method, string json)
        {
            Site.Open();
            HttpWebRequest req = (HttpWebRequest)WebRequest.Create("http://127.0.0.1:" + Site.Port + "/CddService.asmx/" + method);
            req.Method = "POST";
            req.ContentType = "application/json; charset=utf-8";
            byte[] body = Encoding.UTF8.GetBytes(json);
            using (Stream s = req.GetRequestStream()) s.Write(body, 0, body.Length);
            using (StreamReader r = new StreamReader(req.GetResponse().GetResponseStream()))
                return r.ReadToEnd();
        }

        [Fact]
        public void AssetTypesThatCanBeOrdered_ThenAModelListForAType()
        {
            string types = Call("GetAssetTypes", "{\"knownCategoryValues\":\"\",\"category\":\"AssetType\"}");
            Assert.Contains("{\"name\":\"Computer\",\"value\":\"1\"", types);
            Assert.Contains("\"name\":\"Printer\"", types);
            // another list's category gets nothing
            Assert.Contains("\"d\":null", Call("GetAssetTypes", "{\"knownCategoryValues\":\"\",\"category\":\"Model\"}"));

            // a type nobody ordered a model of yet: the list says so and selects that entry
            string models = Call("GetModels", "{\"knownCategoryValues\":\"AssetType:4;\",\"category\":\"Model\"}");
            Assert.Contains("{\"name\":\"Not available\",\"value\":\"\",\"isDefaultValue\":true}", models);
        }
    }
}
