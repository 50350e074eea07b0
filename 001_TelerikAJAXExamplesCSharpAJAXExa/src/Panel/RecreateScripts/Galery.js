// The picture gallery of this page: CreateImageGalery(appendix) shows the pictures in the variant
// that the appendix names: "" in colour, "_bw" in black and white, "_sepia" in sepia.
function CreateImageGalery(appendix) {
	var filters = { "": "none", "_bw": "grayscale(1)", "_sepia": "sepia(1)" };
	var colours = ["#c0392b", "#27ae60", "#2980b9", "#f39c12"];
	var galery = document.getElementById("Galery");
	galery.innerHTML = "";
	galery.className = "galery" + appendix;
	for (var i = 0; i < colours.length; i++) {
		var picture = document.createElement("div");
		picture.style.cssText = "display:inline-block;width:80px;height:60px;margin:4px;background:linear-gradient(135deg," + colours[i] + ",#fff)";
		picture.style.filter = filters[appendix];
		galery.appendChild(picture);
	}
}
