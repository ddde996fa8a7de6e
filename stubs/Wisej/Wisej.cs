// Stand-in for the Wisej web framework, which is not served here: only the members this program
// calls. UseWisej answers "/" with a plain HTML page of the forms that the application's startup
// shows; every other request goes on to the next middleware.
using System.ComponentModel;
using System.Drawing;
using System.Net;
using System.Reflection;
using System.Text;
using System.Text.Json;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.DependencyInjection;
using Wisej.Web;

namespace Wisej.Web
{
    public enum Orientation { Horizontal, Vertical }

    public enum AutoScaleMode { Font }

    public class Control : Component
    {
        public string Name { get; set; }
        public Point Location { get; set; }
        public Size Size { get; set; }
        public int TabIndex { get; set; }
        /// <summary>
        /// SuspendLayout and ResumeLayout do nothing in this stub, while Wisej suspends and then
        /// resumes the layout logic of the control.
        /// </summary>
        public void SuspendLayout() { }
        public void ResumeLayout(bool performLayout) { }
    }

    public class Form : Control
    {
        // The forms shown during the current request's call of the startup.
        [ThreadStatic] internal static List<Form> Shown;
        public string Text { get; set; }
        public Size ClientSize { get; set; }
        public SizeF AutoScaleDimensions { get; set; }
        public AutoScaleMode AutoScaleMode { get; set; }
        public List<Control> Controls { get; } = new();
        /// <summary>
        /// Show only adds the form to the list gathered for the current request's startup call, and
        /// does nothing when no list is set, unlike Wisej, which displays the form in the browser.
        /// </summary>
        public void Show() => Shown?.Add(this);
    }

    public class SplitContainer : Control, ISupportInitialize
    {
        public Orientation Orientation { get; set; } = Orientation.Vertical;
        public int SplitterDistance { get; set; }
        public int SplitterWidth { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Wisej.Core
{
    public static class ApplicationBuilderExtensions
    {
        public static IApplicationBuilder UseWisej(this IApplicationBuilder app)
        {
            var root = app.ApplicationServices.GetRequiredService<IWebHostEnvironment>().ContentRootPath;
            return app.Use(async (context, next) =>
            {
                if (context.Request.Path != "/") { await next(); return; }
                // "startup": "Namespace.Class.Method, Assembly"
                var startup = JsonDocument.Parse(File.ReadAllText(Path.Combine(root, "Default.json")))
                    .RootElement.GetProperty("startup").GetString().Split(',');
                var dot = startup[0].LastIndexOf('.');
                var type = Type.GetType(startup[0][..dot] + "," + startup[1], true);
                var forms = Form.Shown = new();
                try { type.GetMethod(startup[0][(dot + 1)..], BindingFlags.Static | BindingFlags.Public | BindingFlags.NonPublic).Invoke(null, null); }
                finally { Form.Shown = null; }
                var html = new StringBuilder("<!DOCTYPE html><html><head><style>div{box-sizing:border-box}</style></head><body>");
                foreach (var form in forms)
                {
                    html.Append($"<div class=\"form\" style=\"display:inline-block;border:1px solid #457\"><div style=\"background:#457;color:#fff;padding:4px\">{WebUtility.HtmlEncode(form.Text)}</div>")
                        .Append($"<div style=\"position:relative;width:{form.ClientSize.Width}px;height:{form.ClientSize.Height}px\">");
                    foreach (var control in form.Controls) Render(html, control);
                    html.Append("</div></div>");
                }
                context.Response.ContentType = "text/html; charset=utf-8";
                await context.Response.WriteAsync(html.Append("</body></html>").ToString());
            });
        }

        static void Render(StringBuilder html, Control control)
        {
            html.Append(Box(new Rectangle(control.Location, control.Size), "", control.Name));
            if (control is SplitContainer split)
            {
                var vertical = split.Orientation == Orientation.Vertical;
                var length = vertical ? split.Size.Width : split.Size.Height;
                Rectangle Part(int from, int size) => vertical ? new(from, 0, size, split.Size.Height) : new(0, from, split.Size.Width, size);
                var end = split.SplitterDistance + split.SplitterWidth;
                html.Append(Box(Part(0, split.SplitterDistance), "border:1px solid #999", "Panel1") + "</div>")
                    .Append(Box(Part(split.SplitterDistance, split.SplitterWidth), "background:#ccc", "Splitter") + "</div>")
                    .Append(Box(Part(end, length - end), "border:1px solid #999", "Panel2") + "</div>");
            }
            html.Append("</div>");
        }

        static string Box(Rectangle r, string style, string name) =>
            $"<div title=\"{WebUtility.HtmlEncode(name)}\" style=\"position:absolute;left:{r.X}px;top:{r.Y}px;width:{r.Width}px;height:{r.Height}px;{style}\">";
    }
}
