/*
 * Serves two MVC actions, each returning the view named after its action, such as Default_Vb.
 */
using System.Web;
using System.Web.Mvc;

namespace rtedemo.Controllers
{
    /// <summary>
    /// Unhandled exceptions from these actions are rendered through the MVC error view.
    /// </summary>
    [HandleError]
    public class HomeController : Controller
    {
        public ActionResult Default()
        {
            return View();
        }

        public ActionResult Default_Vb()
        {
            return View();
        }
    }
}
