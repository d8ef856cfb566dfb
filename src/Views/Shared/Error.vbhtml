<p>Sorry, an error occurred while processing your request.</p>
