<!DOCTYPE html>
<html>
<head><title>@ViewContext.RouteData.Values("action")</title></head>
<body>
<h1>@ViewContext.RouteData.Values("action")</h1>
@RenderBody()
</body>
</html>
