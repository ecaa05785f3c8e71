<html>
<head><title>Controller Dialog</title></head>
<body>
<h3>Controller Dialog</h3>
<p>Prompts from the running GPL program appear here.</p>
</body>
</html>
